' Edits a node of one of two tree tables, Tree when ht_PUB_tmp("TV_tab") is 1 and Tree2 when it is
' 2, either creating a new node (ht_PUB_tmp("Reg") = 1) or renaming and re-parenting an existing
' one. On load the form fills the name box and the parent label from the database, or starts blank
' for a new node. The parent id lives in i_in_Parrent; Set_name_par turns it into the label text,
' and it can be changed through frm_TREE_select or cleared to 0. Saving packs name and parent into
' ht_PUB_EX, calls the add or edit routine, and reports back through ht_PUB_tmp before closing.
Option Explicit On
Imports System.Data.OleDb

Public Class frm_TV_Edit

    Dim db_TRe_Com As New OleDbCommand                    'Переменная на обращение к командам SQL
    Dim db_TRe_Read As OleDbDataReader                    'Переменная на чтение данных таблиц SQL 

    ''' <summary>
    ''' Parent node id; 0 means no parent, and is what gets saved as TR1_IN_PAR or TR2_IN_PAR.
    ''' </summary>
    Dim i_in_Parrent As Integer
    Dim s_name_Parrent As String

    Dim s_Name_node As String
    Dim i_Search_niz As Integer

    '---------------------------------------------------------------
    '---------------------------------------------------------------
    '---------------------------------------------------------------

    Private Sub frm_TV_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        db_TRe_Com.Connection = o_DB_Connect
        ' Lets the form see Enter and Escape in KeyUp even while a text box has focus.
        Me.KeyPreview = True
        '
        Select Case ht_PUB_tmp("TV_tab")
                '------ Таблица Поставщиков
            Case Is = 1
                If ht_PUB_tmp("Reg") = 1 Then
                    f_TV_POP_new()
                Else
                    f_TV1_POP()
                End If
                '------ Таблица Объектов
            Case Is = 2
                If ht_PUB_tmp("Reg") = 1 Then
                    f_TV_POP_new()
                Else
                    f_TV2_POP()
                End If
        End Select

    End Sub
    '----------------------------------------------------------------------
    Private Sub Set_name_par()
        ' Id 0 skips the query, so a root node shows an empty parent label.
        If i_in_Parrent = 0 Then
            s_name_Parrent = ""
        Else
            db_TRe_Com.Parameters.Clear()
            Select Case ht_PUB_tmp("TV_tab")
                    '------ Таблица Поставщиков
                Case Is = 1
                    db_TRe_Com.CommandText = "SELECT tr_name FROM Tree WHERE tr_in = ?"
                    '------ Таблица Объектов
                Case Is = 2
                    db_TRe_Com.CommandText = "SELECT tr_name FROM Tree2 WHERE tr_in = ?"
            End Select
            ' The OleDb placeholder is positional, so the parameter list is cleared first to keep
            ' exactly one value bound.
            db_TRe_Com.Parameters.AddWithValue("?", i_in_Parrent)
            '
            s_name_Parrent = db_TRe_Com.ExecuteScalar
        End If
        '
        c_lb_rod.Text = s_name_Parrent
    End Sub


    '----------------------------------------------------------------------
    Private Sub f_TV1_POP()
        db_TRe_Com.Parameters.Clear()
        db_TRe_Com.CommandText = "SELECT * FROM Tree WHERE tr_in = ?"
        db_TRe_Com.Parameters.AddWithValue("?", CInt(ht_PUB_tmp("TV_in")))
        db_TRe_Read = db_TRe_Com.ExecuteReader
        '
        If db_TRe_Read.Read() Then
            ' If no row matches TV_in, the fields are not read and keep their current values.
            s_Name_node = db_TRe_Read("tr_name")
            i_in_Parrent = db_TRe_Read("tr_in_parent")
            ' Published back so a later new-node form opened by the caller can default to the same
            ' parent.
            ht_PUB_tmp("TV_in_par") = i_in_Parrent
        End If
        db_TRe_Read.Close()
        '
        c_tb_node.Text = s_Name_node
        ' Runs after the reader is closed, filling the parent label for the id just read.
        Set_name_par()
    End Sub
    '----------------------------------------------------------------------
    Private Sub f_TV2_POP()
        db_TRe_Com.Parameters.Clear()
        db_TRe_Com.CommandText = "SELECT * FROM Tree2 WHERE tr_in = ?"
        db_TRe_Com.Parameters.AddWithValue("?", CInt(ht_PUB_tmp("TV_in")))
        db_TRe_Read = db_TRe_Com.ExecuteReader
        '
        If db_TRe_Read.Read() Then
            s_Name_node = db_TRe_Read("tr_name")
            i_in_Parrent = db_TRe_Read("tr_in_parent")
            ht_PUB_tmp("TV_in_par") = i_in_Parrent
        End If
        db_TRe_Read.Close()
        '
        c_tb_node.Text = s_Name_node
        Set_name_par()
    End Sub
    '----------------------------------------------------------------------
    Private Sub f_TV_POP_new()
        ' A new node starts under the parent left in TV_in_par, as set by an earlier load of an
        ' existing node.
        i_in_Parrent = ht_PUB_tmp("TV_in_par")
        s_name_Parrent = ""
        Set_name_par()

        c_tb_node.Text = ""
    End Sub
    '----------------------------------------------------------------------
    Private Sub c_bt_M2_SEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_M2_SEL.Click
        Select Case ht_PUB_tmp("TV_tab")
                '------ Таблица Поставщиков
            Case Is = 1
                ht_PUB_tmp("TS_tabl") = "Tree"
                frm_TREE_select.ShowDialog()
                '------ Таблица Объектов
            Case Is = 2
                ht_PUB_tmp("TS_tabl") = "Tree2"
                frm_TREE_select.ShowDialog()
        End Select


        ' An empty selection restores the label to the last known parent name, leaving
        ' i_in_Parrent as it was.
        If ht_PUB_tmp("TS_NodeSel") = "" Then
            ' ничего не меняем
            c_lb_rod.Text = s_name_Parrent
        Else
            'расшифровываем узел
            i_in_Parrent = CInt(Mid(ht_PUB_tmp("TS_NodeSel"), 2))
            ' Removing the key keeps a stale choice from being reused the next time the dialog
            ' returns without a selection.
            ht_PUB_tmp.Remove("TS_NodeSel")
            'определяем РОДИТЕЛЯ
            Set_name_par()
        End If
        '
    End Sub
    '----------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Detaches the node from any parent; saving then stores 0 as its parent id.
        i_in_Parrent = 0
        s_name_Parrent = ""
        c_lb_rod.Text = s_name_Parrent
    End Sub
    '----------------------------------------------------------------------
    Private Sub frm_TV_Edit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter saves in the same way as the save button.
            If ht_PUB_tmp("Reg") = 1 Then
                pr_NEW_SAVE()
            Else
                pr_EDIT_SAVE()
            End If
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub c_bt_ESave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ESave.Click
        If ht_PUB_tmp("Reg") = 1 Then
            pr_NEW_SAVE()
        Else
            pr_EDIT_SAVE()
        End If
    End Sub
    '***********************************************************************
    '***********************************************************************
    '***********************************************************************
    Private Sub pr_NEW_SAVE()
        ' Starts False, so any TV_tab other than 1 or 2 falls through to the error message.
        Dim lo_Reslt As Boolean
        '
        c_tb_node.Text = Trim(c_tb_node.Text)
        '
        Select Case ht_PUB_tmp("TV_tab")
                '------ Таблица Поставщиков
            Case Is = 1
                ' Cleared before filling so keys from an earlier call do not reach the add
                ' routine.
                ht_PUB_EX.Clear()
                ht_PUB_EX("ERR_COMENT") = ""
                ht_PUB_EX("TR1_NAME") = c_tb_node.Text
                ht_PUB_EX("TR1_IN_PAR") = i_in_Parrent
                lo_Reslt = DBpr__TR1_ADD(0)
                '------ Таблица Объектов
            Case Is = 2
                ht_PUB_EX.Clear()
                ht_PUB_EX("TR2_NAME") = c_tb_node.Text
                ht_PUB_EX("TR2_IN_PAR") = i_in_Parrent
                lo_Reslt = DBpr__TR2_ADD(0)
        End Select

        If lo_Reslt = True Then
            ' Tells the caller the tree changed and should be reloaded.
            ht_PUB_tmp("TV_re") = True
            '
            'запоминаем последнюю запись
            Select Case ht_PUB_tmp("TV_tab")
                    '------ Таблица Поставщиков
                Case Is = 1
                    ' On success the new node's id is read back from ht_PUB_EX, so the caller can
                    ' select it.
                    ht_PUB_tmp("TV_in") = ht_PUB_EX("TR1_IN")
                    '------ Таблица Объектов
                Case Is = 2
                    ht_PUB_tmp("TV_in") = ht_PUB_EX("TR2_IN")
            End Select
            '
            Me.Close()
        Else
            ' The error text comes from ht_PUB_EX("ERR_COMENT"); for table 1 it is preset to empty
            ' before the add.
            MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If
    End Sub

    '----------------------------------------------------------------------

    Private Sub pr_EDIT_SAVE()
        Dim lo_Reslt As Boolean
        '
        c_tb_node.Text = Trim(c_tb_node.Text)
        '
        ht_PUB_EX.Clear()
        '
        Select Case ht_PUB_tmp("TV_tab")
                '------ Таблица Поставщиков
            Case Is = 1
                ' The record being changed is the one the form was opened for; only its name and
                ' parent are sent as new values.
                ht_PUB_EX("TR1_IN") = ht_PUB_tmp("TV_in")
                ht_PUB_EX("TR1_NAME") = c_tb_node.Text
                ht_PUB_EX("TR1_IN_PAR") = i_in_Parrent
                lo_Reslt = DBpr__TR1_EDIT(0)
                '------ Таблица Объектов
            Case Is = 2
                ht_PUB_EX("TR2_IN") = ht_PUB_tmp("TV_in")
                ht_PUB_EX("TR2_NAME") = c_tb_node.Text
                ht_PUB_EX("TR2_IN_PAR") = i_in_Parrent
                lo_Reslt = DBpr__TR2_EDIT(0)
        End Select

        If lo_Reslt = True Then
            ' Only a successful save closes the form; on failure it stays open with the entered
            ' values.
            ht_PUB_tmp("TV_re") = True
            Me.Close()
        Else
            MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub c_bt_ECancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ECancel.Click
        ' Closes without touching TV_re, so the caller sees no change.
        Me.Close()
    End Sub


End Class
