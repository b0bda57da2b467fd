' Opens the catalogue and Korpus Jet databases and binds the form's shared commands to them. It
' reads settings and checks the database version, then builds the two trees and sizes the panels.
' Tree_POPULATE fills the two TreeViews from the Tree and Tree2 tables level by level, keying each
' node "n" plus its tr_in. re_LOAD_form retries Tree_POPULATE after calling DBpr__TR_RECONSTR on
' both tables. pr_TREE_NODE_INIT turns the selected nodes into child collections and the Tree2
' filter in s_SQL_T2, and each tree selection reruns it. The tree context menu stores the focused
' tree's table, selected id and parent id in ht_PUB_tmp.
Imports System.Data.OleDb
Partial Public Class frm1
    Inherits System.Windows.Forms.Form


#Region "frm1_Load"
    ''' <summary>
    ''' The paths and connection strings must be built before Connec_to_DB, which reads
    ''' s_DB_Connect_String. first_Load stays True for the whole setup. Application.Exit on a
    ''' version mismatch does not leave this sub, so execution still reaches the first_Load reset.
    ''' </summary>
    Private Sub frm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Основная процедура загрузки формы
        ' Заполнение глобальных переменных 
        s_PRG_path = Application.StartupPath & "\"
        s_PRG_set_path = s_PRG_path & "SET\"
        s_DB_path = s_PRG_path & "Database\"
        s_DB_name = "Katalog_1.mdb"
        s_DB_Connect_String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & s_DB_path & s_DB_name
        s_KRP_DB_path = s_DB_path & "Korpus\"
        s_KRP_PIC_path = s_KRP_DB_path & "Korp_img\"
        s_KRP_DB_name = "Korpus.mdb"
        s_KRP_Connect_String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source = " & s_KRP_DB_path & s_KRP_DB_name

        Dim b_DB_OK As Boolean

        ' Коннект с БД
        b_DB_OK = Connec_to_DB()

        If b_DB_OK = True Then
            ' Every shared command must be bound before SETTINGS_read and the later queries run
            ' through db_Command_1.
            db_Command_1.Connection = o_DB_Connect
            db_Command_2.Connection = o_DB_Connect
            db_M1_command.Connection = o_DB_Connect
            EX_command_1.Connection = o_DB_Connect
            EX_command_2.Connection = o_DB_Connect
            EX_command_INSP.Connection = o_DB_Connect
            GEX_command_1.Connection = o_DB_Connect

            ' Коннект с базой корпусов
            b_DB_OK = Connec_to_KRP()

            ' A missing Korpus database only shows a message: loading goes on with db_KRP_Command
            ' left unbound.
            If b_DB_OK = True Then
                db_KRP_Command.Connection = o_KRP_Connect
            Else
                System.Windows.Forms.MessageBox.Show("Не найден справочник корпусов !", "ОШИБКА !", System.Windows.Forms.MessageBoxButtons.OK)
            End If

            first_Load = True

            s_DB_E_pic_path = s_PRG_path & "Database\db_FILES\ELEMENT_SH\"
            s_DB_FILES_path = s_PRG_path & "Database\db_FILES\ELEMENT_FILES\"
            s_DB_D_pic_path = s_PRG_path & "Database\db_FILES\DETAL_SH\"

            c_CBox1.Checked = False
            c_CBox3.Checked = False
            c_CBox4.Checked = True
            i_OPER_UROVEN = 0

            ' The version check needs s_DB_versia, which SETTINGS_read fills, so settings are read
            ' before it.
            DBpr__LOG_FILE_open()
            SETTINGS_read()
            c_lb_DBV.Text = s_DB_versia

            ' Only the first three characters are compared, so "4.25" passes and "4.1" is
            ' rejected.
            If Mid(s_DB_versia, 1, 3) = "4.2" Then
                ' FRM_set wires the page buttons and lists before re_LOAD_form fills the trees,
                ' and the layout is applied last.
                FRM_set()
                i_PIC_sel_SH = 0
                i_PIC_DF_sel = 0
                re_LOAD_form()
                FRM_SIZE_set()
                db_Command_1.CommandText = "SELECT Count(*) FROM Detal_LOG"
                i_Tmp = db_Command_1.ExecuteScalar

                ' Above 9900 rows the user is warned. Above 10000, GUR_DELETE_100 also runs: with
                ' 10050 rows both messages appear.
                If i_Tmp > 9900 Then
                    MsgBox("Переполнение журнала! Уже более 9900 записей !" & vbNewLine & " Удалите ненужные записи из журнала деталей." & vbNewLine & "Когда записей будет более 10 000, программа сама удалит первые 200 записей !")
                    If i_Tmp > 10000 Then
                        GUR_DELETE_100()
                        MsgBox("Переполнение журнала! Удалено 200 записей.")
                    End If
                End If
            Else
                MsgBox("Несовпадение версии БД!" & vbNewLine & "  Программа работает с версией базы данных - 4.1*.")
                Application.Exit()
            End If
        Else
            System.Windows.Forms.MessageBox.Show("Не удалось подключиться к БД !", "ОШИБКА !", System.Windows.Forms.MessageBoxButtons.OK)
            Application.Exit()
            End
        End If

        first_Load = False

    End Sub
#End Region

#Region "Connec_to_DB"
    ''' <summary>
    ''' Creates and opens the shared main connection. Any exception, OLE DB or otherwise, collapses
    ''' to False with no detail kept.
    ''' </summary>
    Private Function Connec_to_DB() As Boolean
        Try

            o_DB_Connect = New OleDb.OleDbConnection(s_DB_Connect_String)
            o_DB_Connect.Open()
            Return True

        Catch ex As OleDbException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Connec_to_KRP"
    ''' <summary>
    ''' Opens the Korpus connection the same way; any failure becomes False.
    ''' </summary>
    Private Function Connec_to_KRP() As Boolean
        Try

            o_KRP_Connect = New OleDb.OleDbConnection(s_KRP_Connect_String)
            o_KRP_Connect.Open()
            Return True

        Catch ex As OleDbException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "SETTINGS_read"
    ''' <summary>
    ''' Each value comes from the Setting row whose Var_ matches and is converted implicitly to the
    ''' type of the target variable.
    ''' </summary>
    Private Sub SETTINGS_read()

        db_Command_1.CommandText = "SELECT Value_ FROM Setting WHERE Var_ = 'P_EL_1set'"
        i_EL_PAGE_1count = db_Command_1.ExecuteScalar
        db_Command_1.CommandText = "SELECT Value_ FROM Setting WHERE Var_ = 'DB_ver'"
        s_DB_versia = db_Command_1.ExecuteScalar

    End Sub
#End Region

#Region "frm1_Resize"
    Private Sub frm1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        FRM_SIZE_set()

    End Sub

#End Region

#Region "FRM_SIZE_set"
    ''' <summary>
    ''' Lays out the two stacked group boxes to the right of a fixed 263-pixel column, and GroupBox1
    ''' beside them. The "/" results are Doubles rounded into Longs.
    ''' </summary>
    Private Sub FRM_SIZE_set()
        Dim l_GB_elem_L, l_GB_elem_W As Long
        Dim l_GB_detal_L, l_GB_detal_W, l_FL_elem_TOP, l_FL_elem_W, l_form_W, l_FL_elem_L, l_FL_detal_L, l_FL_detal_W As Long
        Dim l_form_H, l_FL_detal_Top, l_FL_elem_H, l_FL_detal_H As Long

        l_form_W = Me.Width
        l_form_H = Me.Height

        l_FL_elem_L = 263
        l_FL_elem_TOP = 30
        ' For a 1200×800 form: (1200−263)/2 + 1200/30 = 508.5, which rounds to even and gives a
        ' width of 508. The height is (762/10)·6 = 457.2, which gives 457.
        l_FL_elem_W = (l_form_W - l_FL_elem_L) / 2 + l_form_W / 30
        l_FL_elem_H = ((l_form_H - 38) / 10) * 6

        l_FL_detal_L = l_FL_elem_L
        ' The detail box starts 36 pixels below the element box's height. In the 1200×800 example
        ' its top is 493 and its height is 800−493−40 = 267.
        l_FL_detal_Top = l_FL_elem_H + 36
        l_FL_detal_W = l_FL_elem_W
        l_FL_detal_H = l_form_H - l_FL_detal_Top - 40

        c_gb_Elem.Left = l_FL_elem_L
        c_gb_Elem.Top = l_FL_elem_TOP
        c_gb_Elem.Width = l_FL_elem_W
        c_gb_Elem.Height = l_FL_elem_H

        c_gb_Detal.Left = l_FL_detal_L
        c_gb_Detal.Top = l_FL_detal_Top
        c_gb_Detal.Width = l_FL_detal_W
        c_gb_Detal.Height = l_FL_detal_H

        ' GroupBox1 takes the rest of the width. In the example its left is 777, its width 408 and
        ' its height 730.
        GroupBox1.Left = l_FL_elem_L + l_FL_elem_W + 6
        GroupBox1.Width = l_form_W - l_FL_elem_L - l_FL_elem_W - 21
        GroupBox1.Height = l_form_H - 70
    End Sub
#End Region

#Region "FRM_set"
    ''' <summary>
    ''' The collection keys the back and next buttons as "P0" and "P10" and the numbered buttons as
    ''' "P1" to "P8". FRM_set is called from frm1_Load, and each call attaches the click handlers
    ''' again.
    ''' </summary>
    Private Sub FRM_set()
        ' Для группы кнопок Назначаем события на то, что бы для кнопки выполняються одни и теже действия
        col_EL_PAGE_BUT.Clear()

        col_EL_PAGE_BUT.Add(Me.c_bt_P_Back, "P0")
        col_EL_PAGE_BUT.Add(Me.c_bt_P1, "P1")
        col_EL_PAGE_BUT.Add(Me.c_bt_P2, "P2")
        col_EL_PAGE_BUT.Add(Me.c_bt_P3, "P3")
        col_EL_PAGE_BUT.Add(Me.c_bt_P4, "P4")
        col_EL_PAGE_BUT.Add(Me.c_bt_P5, "P5")
        col_EL_PAGE_BUT.Add(Me.c_bt_P6, "P6")
        col_EL_PAGE_BUT.Add(Me.c_bt_P7, "P7")
        col_EL_PAGE_BUT.Add(Me.c_bt_P8, "P8")
        col_EL_PAGE_BUT.Add(Me.c_bt_P_next, "P10")

        ' Only c_bt_P1 to c_bt_P8 get BT_PAGE_click. They are looked up by name as direct children
        ' of c_gb_Elem, so a renamed or moved button makes this lookup fail.
        For i As Short = 1 To 8
            AddHandler Me.Controls("c_gb_Elem").Controls("c_bt_P" & i.ToString).Click, AddressOf BT_PAGE_click
        Next

        c_LV_elem_SET()
        sub_MR_read()
        c_LV_det_SET()

        pr_Set_MR()

    End Sub
#End Region

#Region "re_LOAD_form"
    ''' <summary>
    ''' Tries Tree_POPULATE, then reconstructs both tree tables and retries once; a second failure
    ''' only shows a message. It then resets paging and the element filter and applies the current
    ''' node selection.
    ''' </summary>
    Private Sub re_LOAD_form()
        Dim l_tmp As Boolean
        Dim i_sv_count As Integer

        l_tmp = Tree_POPULATE()
        If l_tmp = True Then
        Else
            DBpr__TR_RECONSTR("Tree")
            DBpr__TR_RECONSTR("Tree2")
            l_tmp = Tree_POPULATE()
        End If

        If l_tmp = True Then
        Else
            MsgBox("Нарушена таблица 'TREE' или 'TREE2'. ")
        End If

        i_EL_PAGE_sel = 1
        b_FILTER_EL_on = False
        pr_FILTER_SET()


        ' The category row with sk_in = -1 is deleted only while no Svoistva row points to it.
        db_Command_1.CommandText = "SELECT Count(*) FROM Svoistva WHERE sv_sk_in = -1"
        i_sv_count = db_Command_1.ExecuteScalar

        If i_sv_count = 0 Then
            db_Command_1.CommandText = "DELETE FROM Svoistva_kat WHERE sk_in = -1 "
            db_Command_1.ExecuteNonQuery()
        Else

        End If

        pr_TREE_NODE_INIT()
    End Sub
#End Region

#Region "Tree_POPULATE"
    ''' <summary>
    ''' Returns True unless an exception occurs. Before loading, it moves details with an unknown
    ''' det_tr2_in under a placeholder Tree2 row -1, which is kept only while such details exist.
    ''' Each table is read by tr_level from -1 upward, so every parent node is already in col_tree
    ''' when its children arrive.
    ''' </summary>
    Private Function Tree_POPULATE() As Boolean
        Dim s_key_new, s_key_PARENT As String
        Dim col_tree As Collection
        Dim s_trr(1) As String
        Dim i_cnt As Integer

        s_trr(0) = "Tree"
        s_trr(1) = "Tree2"
        col_tree = New Collection

        Me.c_tv_1.Nodes.Clear()
        Me.c_tv_2.Nodes.Clear()

        s_Node1_sel = ""
        s_Node2_sel = ""
        Tree_POPULATE = True

        Try
            ' A detail with det_tr2_in = 57 where Tree2 has no row 57 is set to -1.
            db_Command_1.CommandText = " UPDATE Detal SET det_tr2_in = -1 WHERE det_tr2_in Not IN (SELECT Tree2.tr_in FROM Tree2)"
            db_Command_1.ExecuteNonQuery()

            db_Command_1.CommandText = "SELECT Count(*) FROM Detal WHERE Det_tr2_in = -1"
            i_cnt = db_Command_1.ExecuteScalar
            If i_cnt > 0 Then
                db_Command_1.CommandText = "SELECT Count(*) FROM Tree2 WHERE tr_in = -1"
                i_cnt = db_Command_1.ExecuteScalar

                If i_cnt > 0 Then
                    db_Command_1.CommandText = "SELECT Count(*) FROM Tree2 WHERE tr_in = -1 AND tr_Name = 'Не указанно'"
                    i_cnt = db_Command_1.ExecuteScalar
                    If i_cnt = 0 Then
                        ' An existing row -1 with another name is renamed and moved to the root
                        ' (parent 0) rather than duplicated.
                        db_Command_1.CommandText = "UPDATE Tree2 SET tr_Name = 'Не указанно', tr_in_parent = 0 WHERE tr_in = -1 "
                        db_Command_1.ExecuteNonQuery()
                    End If
                Else
                    ' Level 1 and parent 0 load the placeholder with the root rows.
                    db_Command_1.CommandText = "INSERT INTO Tree2 (tr_in, tr_Name, tr_in_parent, tr_note, tr_level) VALUES (-1, 'Не указанно', 0, '', 1)"
                    db_Command_1.ExecuteNonQuery()
                End If
            Else
                db_Command_1.CommandText = "DELETE FROM Tree2 WHERE tr_in = -1 AND tr_Name = 'Не указанно'"
                db_Command_1.ExecuteNonQuery()
            End If

            For ish_trr = 0 To 1
                col_tree.Clear()
                db_Command_1.CommandText = "SELECT max(tr_level) FROM " & s_trr(ish_trr)
                ' On an empty table max() is NULL and i_cnt keeps its earlier value, but every
                ' level query then returns no rows.
                If IsDBNull(db_Command_1.ExecuteScalar) Then
                Else
                    i_cnt = db_Command_1.ExecuteScalar
                End If

                For i = -1 To i_cnt
                    db_Command_1.CommandText = "SELECT * FROM " & s_trr(ish_trr) & " WHERE tr_level = " & i
                    db_Reader_1 = db_Command_1.ExecuteReader

                    While db_Reader_1.Read
                        ' Keys are "n" plus the id, so tr_in 12 becomes "n12". pr_TREE_NODE_INIT
                        ' strips the prefix again with Mid(…, 2).
                        s_key_PARENT = "n" & db_Reader_1("tr_in_parent")
                        s_key_new = "n" & db_Reader_1("tr_in")

                        ' A parent id of 0 marks a root. The first root read becomes the default
                        ' selection of its tree.
                        If s_key_PARENT = "n0" Then

                            Select Case ish_trr

                                Case 0
                                    If s_Node1_sel = "" Then
                                        s_Node1_sel = s_key_new
                                        s_Node1_sTEXT = db_Reader_1("tr_name")
                                    End If
                                    ' The new TreeNode is stored under its own key so that rows at
                                    ' later levels can find it as a parent. A duplicate tr_in
                                    ' makes Collection.Add throw, and the function returns False.
                                    col_tree.Add(Me.c_tv_1.Nodes.Add(s_key_new, db_Reader_1("tr_name")), s_key_new)
                                Case 1
                                    If s_Node2_sel = "" Then
                                        s_Node2_sel = s_key_new
                                        s_Node2_sTEXT = db_Reader_1("tr_name")
                                    End If
                                    col_tree.Add(Me.c_tv_2.Nodes.Add(s_key_new, db_Reader_1("tr_name")), s_key_new)
                            End Select
                        Else
                            ' A row whose parent is not yet loaded, because of a missing parent or
                            ' a wrong level, throws here and ends with False.
                            o_Node = col_tree(s_key_PARENT)
                            col_tree.Add(o_Node.Nodes.Add(s_key_new, db_Reader_1("tr_name")), s_key_new)
                        End If

                    End While
                    db_Reader_1.Close()

                Next
                ' When TV_in and TV_tab are present, the node TV_in of tree TV_tab (1 or 2) is
                ' scrolled into view, for positive ids only. Otherwise the earliest-loaded nodes
                ' are expanded: the first when there are more than 3, and the second and third too
                ' when there are more than 5.
                If ht_PUB_tmp.ContainsKey("TV_in") And ht_PUB_tmp.ContainsKey("TV_tab") Then

                    If (ht_PUB_tmp("TV_tab") = 1) And (ish_trr = 0) Then
                        If ht_PUB_tmp("TV_in") > 0 Then
                            s_key_PARENT = "n" & ht_PUB_tmp("TV_in")
                            If col_tree.Contains(s_key_PARENT) Then
                                o_Node = col_tree(s_key_PARENT)
                                o_Node.EnsureVisible()
                            End If
                        End If
                    End If
                    If (ht_PUB_tmp("TV_tab") = 2) And (ish_trr = 1) Then
                        If ht_PUB_tmp("TV_in") > 0 Then
                            s_key_PARENT = "n" & ht_PUB_tmp("TV_in")
                            If col_tree.Contains(s_key_PARENT) Then
                                o_Node = col_tree(s_key_PARENT)
                                o_Node.EnsureVisible()
                            End If
                        End If
                    End If
                Else
                    If col_tree.Count > 3 Then
                        col_tree(1).Expand()
                    End If
                    If col_tree.Count > 5 Then
                        col_tree(2).Expand()
                        col_tree(3).Expand()
                    End If
                End If
            Next

        Catch ex As Exception
            ' The reader is closed so that db_Command_1 can run again after a failure.
            If db_Reader_1 IsNot Nothing Then db_Reader_1.Close()
            Return False
        End Try
    End Function
#End Region

#Region "pr_TREE_NODE_INIT"
    ''' <summary>
    ''' Clears the element selection and both child collections. It refills them from the selected
    ''' node ids, with the checkboxes passed as the flag, and then reloads the elements.
    ''' </summary>
    Private Sub pr_TREE_NODE_INIT()
        i_ELEM_Sel = 0
        i_ELEM_count = 0

        c_tb_Tree1.Text = s_Node1_sTEXT
        c_tb_Tree2.Text = s_Node2_sTEXT

        col_Node1_niz.Clear()
        i_N1_niz_count = 0
        col_Node2_niz.Clear()
        i_N2_niz_count = 0

        If s_Node1_sel = "" Then
        Else
            If c_CBox1.Checked Then
                Set_Node1_sColl(Mid(s_Node1_sel, 2), True)
            Else
                Set_Node1_sColl(Mid(s_Node1_sel, 2), False)
            End If
        End If

        If s_Node2_sel = "" Then
        Else
            If c_CBox3.Checked Then
                Set_Node2_sColl(Mid(s_Node2_sel, 2), True)
            Else
                Set_Node2_sColl(Mid(s_Node2_sel, 2), False)
            End If
        End If

        s_SQL_T2 = ""
        ' With children 4 and 9 the loop builds ", 4, 9". Mid from position 2 drops the first
        ' comma, which gives " det_tr2_in  IN ( 4, 9)".
        For i_Tmp = 0 To i_N2_niz_count - 1
            s_SQL_T2 = s_SQL_T2 & ", " & col_Node2_niz(i_Tmp)
        Next

        ' With no children the string is empty, so no Tree2 filter is applied.
        If Len(s_SQL_T2) > 1 Then
            s_SQL_T2 = " det_tr2_in  IN (" & Mid(s_SQL_T2, 2) & ")"
        Else
            s_SQL_T2 = ""
        End If

        pr_ELEM_INIT()

    End Sub
#End Region

#Region "c_tv_1_AfterSelect"
    ''' <summary>
    ''' Each new selection goes back to element page 1 and rebuilds the filters.
    ''' </summary>
    Private Sub c_tv_1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles c_tv_1.AfterSelect
        s_Node1_sel = c_tv_1.SelectedNode.Name
        s_Node1_sTEXT = c_tv_1.SelectedNode.Text
        i_EL_PAGE_sel = 1
        pr_TREE_NODE_INIT()
    End Sub
#End Region

#Region "c_tv_2_AfterSelect"
    Private Sub c_tv_2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles c_tv_2.AfterSelect
        s_Node2_sel = c_tv_2.SelectedNode.Name
        s_Node2_sTEXT = c_tv_2.SelectedNode.Text
        i_EL_PAGE_sel = 1
        pr_TREE_NODE_INIT()
    End Sub
#End Region

#Region "c_tv_1_NodeMouseClick"
    Private Sub c_tv_1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles c_tv_1.NodeMouseClick
        ' Выделяем TreeNode1 в которую попадаем Правой клавишей мыши
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Setting SelectedNode raises AfterSelect, so a right-click also reloads the elements
            ' for that node before the menu acts.
            c_tv_1.SelectedNode = e.Node
        Else
            Exit Sub
        End If
    End Sub
#End Region

#Region "c_tv_2_NodeMouseClick"
    Private Sub c_tv_2_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles c_tv_2.NodeMouseClick
        ' Выделяем TreeNode2 в которую попадаем Правой клавишей мыши
        If e.Button = Windows.Forms.MouseButtons.Right Then
            c_tv_2.SelectedNode = e.Node
        End If
    End Sub
#End Region

#Region "c_CM_tree_Opening"
    ''' <summary>
    ''' Item 0 is always enabled. Items 1 and 2 are enabled only when the focused tree has a
    ''' selected node. If neither tree has focus, the sub exits with them disabled.
    ''' </summary>
    Private Sub c_CM_tree_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles c_CM_tree.Opening

        c_CM_tree.Items(0).Enabled = True
        c_CM_tree.Items(1).Enabled = False
        c_CM_tree.Items(2).Enabled = False

        If c_tv_1.Focused Or c_tv_2.Focused Then

            ' Under Mono the menu opens before NodeMouseClick, so the node under the mouse is
            ' selected here, before its key is read.
            If c_tv_1.Focused Then
                ' Selecting the node raises AfterSelect, which updates s_Node1_sel before it is
                ' copied into Tr_in.
                If Not IsNothing(c_tv_1.GetNodeAt(c_tv_1.PointToClient(Cursor.Position))) Then c_tv_1.SelectedNode = c_tv_1.GetNodeAt(c_tv_1.PointToClient(Cursor.Position))
                'treeview1.focused
                ht_PUB_tmp("TS_tabl") = "Tree"
                ht_PUB_tmp("TREE") = c_tv_1
                ht_PUB_tmp("Tr_in") = Mid(s_Node1_sel, 2)
            Else
                If Not IsNothing(c_tv_2.GetNodeAt(c_tv_2.PointToClient(Cursor.Position))) Then c_tv_2.SelectedNode = c_tv_2.GetNodeAt(c_tv_2.PointToClient(Cursor.Position))
                'treeview2.focused
                ht_PUB_tmp("TS_tabl") = "Tree2"
                ht_PUB_tmp("TREE") = c_tv_2
                ht_PUB_tmp("Tr_in") = Mid(s_Node2_sel, 2)
            End If

        Else
            Exit Sub
        End If


        ' 0 stays as the parent id when nothing is selected.
        ht_PUB_tmp("Tr_in_par") = 0

        If IsNothing(ht_PUB_tmp("TREE").SelectedNode) Then
        Else
            ' db_Command_2 is used so that db_Command_1's text and reader are left alone. The
            ' table name and id are joined straight into the SQL.
            db_Command_2.CommandText = "SELECT tr_in_parent " & " FROM " & ht_PUB_tmp("TS_tabl") & " WHERE tr_in = " & ht_PUB_tmp("Tr_in")
            ht_PUB_tmp("Tr_in_par") = db_Command_2.ExecuteScalar

            c_CM_tree.Items(1).Enabled = True
            c_CM_tree.Items(2).Enabled = True
        End If

        ' Only the TreeView reference is removed. TS_tabl, Tr_in and Tr_in_par remain for the menu
        ' item handlers.
        ht_PUB_tmp.Remove("TREE")

    End Sub
#End Region

End Class
