Imports System.Data.OleDb
''' <summary>
''' Builds a tree from the table named in ht_PUB_tmp("TS_tabl") and leaves the chosen node key in
''' ht_PUB_tmp("TS_NodeSel") only when the form is closed with Save.
''' </summary>
Public Class frm_TREE_select
    Dim db_TR_Com As New OleDbCommand
    Dim db_TR_Read As OleDbDataReader
    Dim s_Node_sel As String
    Dim s_Node_sTEXT As String
    Dim o_Node As TreeNode
    ''' <summary>
    ''' Only Save sets this flag, and FormClosing reads it and then resets it, so every other close
    ''' clears the stored choice.
    ''' </summary>
    Dim b_Saved As Boolean

    Private Sub frm_TREE_select_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        db_TR_Com.Connection = o_DB_Connect
        Tree_POPULATE()
    End Sub

    Private Sub Tree_POPULATE()
        Dim t_in_level_r As Integer
        Dim s_Node_IN As String
        Dim s_Node_IN_parent As String
        Dim o_Coll As New Collection

        c_tv_Kat_S.Nodes.Clear()
        o_Coll.Clear()
        ' The highest level sets the number of passes; an empty table gives NULL, which falls back
        ' to a single pass.
        db_TR_Com.CommandText = "SELECT max(tr_level) as m_in FROM " & ht_PUB_tmp("TS_tabl")
        db_TR_Read = db_TR_Com.ExecuteReader
        db_TR_Read.Read()
        If IsDBNull(db_TR_Read("m_in")) = True Then
            t_in_level_r = 1
        Else
            t_in_level_r = db_TR_Read("m_in")
        End If
        db_TR_Read.Close()

        s_Node_sel = ""
        ' Loading one level at a time puts every parent in o_Coll before its children are read, so
        ' each row's parent must sit at a lower level.
        For cnt_tr_lev As Integer = 1 To t_in_level_r
            db_TR_Com.CommandText = "SELECT * FROM " & ht_PUB_tmp("TS_tabl") & " WHERE tr_level = " & cnt_tr_lev
            db_TR_Read = db_TR_Com.ExecuteReader
            Do While db_TR_Read.Read
                ' A parent id of 0 marks a root: tr_in 7 under tr_in 3 gets key "n7" and is added
                ' beneath the node keyed "n3".
                s_Node_IN_parent = "n" & db_TR_Read("tr_in_parent")
                s_Node_IN = "n" & db_TR_Read("tr_in")
                If s_Node_IN_parent = "n0" Then
                    ' The first root read becomes the default selection.
                    If s_Node_sel = "" Then
                        s_Node_sel = s_Node_IN
                        s_Node_sTEXT = db_TR_Read("tr_name")
                    End If
                    ' Each new node is stored under its key so that children on later levels can
                    ' look it up.
                    o_Coll.Add(c_tv_Kat_S.Nodes.Add(s_Node_IN, db_TR_Read("tr_name")), s_Node_IN)
                Else
                    o_Node = o_Coll(s_Node_IN_parent)
                    o_Coll.Add(o_Node.Nodes.Add(s_Node_IN, db_TR_Read("tr_name")), s_Node_IN)
                End If
            Loop
            db_TR_Read.Close()
        Next cnt_tr_lev
        If o_Coll.Count = 0 Then Me.Close() : Exit Sub
        ' o_Coll is 1-based in insertion order: with 6 nodes the first three added expand, with 4
        ' or 5 only the first.
        If o_Coll.Count > 3 Then
            o_Coll(1).Expand()
        End If
        If o_Coll.Count > 5 Then
            o_Coll(2).Expand()
            o_Coll(3).Expand()
        End If

    End Sub

    Private Sub c_tv_Kat_S_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles c_tv_Kat_S.AfterSelect
        ' Name is the "n"-prefixed key given at Add.
        s_Node_sel = c_tv_Kat_S.SelectedNode.Name
        s_Node_sTEXT = c_tv_Kat_S.SelectedNode.Text
        ' The choice is stored on every selection, so Save only closes and any other close must clear it.
        ht_PUB_tmp("TS_NodeSel") = s_Node_sel
        c_lb_Tree1.Text = s_Node_sTEXT
    End Sub

    Private Sub c_bt_ESave_Click(sender As Object, e As EventArgs) Handles c_bt_ESave.Click
        b_Saved = True
        Me.Close()
    End Sub

    Private Sub c_bt_ECancel_Click(sender As Object, e As EventArgs) Handles c_bt_ECancel.Click
        ht_PUB_tmp("TS_NodeSel") = ""
        Me.Close()
    End Sub

    Private Sub frm_TREE_select_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Not b_Saved Then ht_PUB_tmp("TS_NodeSel") = ""
        ' The reset keeps a later close of the same instance from counting as saved.
        b_Saved = False
    End Sub
End Class
