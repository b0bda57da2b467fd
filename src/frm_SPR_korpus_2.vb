' Shows the records of the Korp table in a list, displays the selected record's three names, note
' and up to three image files, and lets the user create, edit or delete records, or, in the second
' mode, pick one and hand its name back through ht_PUB_tmp("SK_SEL"). Load builds the list
' columns, applies the mode from ht_PUB_tmp("SK_Reg") and the inner state i_SK_Reg_1, fills the
' list and then the detail panel. Every method shares one command, one reader, the selected key
' i_SK_in_SEL and the image-name array s_PIC. Each reader is closed before the command runs again,
' and parameters are cleared after every parameterized call so that later queries built by
' concatenation carry no stale values.
Imports System.Data.OleDb

Public Class frm_SPR_korpus_2
    ''' <summary>
    ''' One command object serves every query in the form; each method overwrites both CommandText
    ''' and the parameter list before executing it.
    ''' </summary>
    Dim SK_Command_1 As New OleDbCommand
    ''' <summary>
    ''' Shared reader; each method that opens it closes it before the command is executed again.
    ''' </summary>
    Dim SK_Reader_1 As OleDbDataReader
    ''' <summary>
    ''' Values used in the code: 0 view, 1 new record, 2 edit the selected record.
    ''' </summary>
    Dim i_SK_Reg_1 As Integer ' регистр (0/1/2))
    ''' <summary>
    ''' krp_in key of the selected record, 0 meaning none; it drives the detail panel, the
    ''' reselection after a list refill, and the WHERE clause of edit and delete.
    ''' </summary>
    Dim i_SK_in_SEL As Integer
    ''' <summary>
    ''' Trimmed krp_name of the selected record; it is what pick mode returns to the caller.
    ''' </summary>
    Dim s_SK_n_SEL As String
    ''' <summary>
    ''' Image file names relative to s_KRP_PIC_path: slot 0 is the small picture, slots 1 and 2 the
    ''' two big ones. "" means no image, and a name starting with "New_" plus the slot digit marks a
    ''' file copied in but not yet committed by EDIT_Save.
    ''' </summary>
    Dim s_PIC(2) As String
    ''' <summary>
    ''' Big slot shown in c_Pic_b, 1 or 2; it is used directly as the index into s_PIC.
    ''' </summary>
    Dim i_PICbig_sel As Short
    ''' <summary>
    ''' Toggled by c_BT_ft; every mode setter resets it to False.
    ''' </summary>
    Dim b_FILTERtxt_on As Boolean
    ''' <summary>
    ''' Either "" or a WHERE fragment with three positional placeholders, inserted between the table
    ''' name and ORDER BY.
    ''' </summary>
    Dim s_SQL_filter_1 As String
    ' NEW and EDIT vars
    Dim i_NS As Integer
    ''' <summary>
    ''' s_N1 to s_N3 and s_Koment are filled by fnc_NEW_PROV or fnc_EDIT_PROV and then written by
    ''' NEW_Save or EDIT_Save, so validation must always run before a save.
    ''' </summary>
    Dim s_N1 As String
    Dim s_N2 As String
    Dim s_N3 As String
    Dim s_Koment As String
    '
    Private Sub frm_SPR_korpus_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = frm1.Location
        ' The connection is not opened here, so the queries below rely on o_KRP_Connect already
        ' being open.
        SK_Command_1.Connection = o_KRP_Connect
        '
        ht_PUB_tmp.Item("SK_SEL") = ""
        s_SQL_filter_1 = ""
        c_tb_SEARCH.Text = ""
        i_SK_in_SEL = 0
        s_SK_n_SEL = ""
        i_NS = 0
        s_PIC(0) = ""
        s_PIC(1) = ""
        s_PIC(2) = ""
        c_Lb_FNs.Text = ""
        c_Lb_FNb.Text = ""
        ' Default to the first big picture slot.
        i_PICbig_sel = 1
        i_SK_Reg_1 = 0
        Me.KeyPreview = True
        ' Order matters: columns first, then the mode (which also resets the filter flag), then
        ' the list, then the panel, which with no selection shows empty fields and placeholder
        ' images.
        sub_LV_KORP_set()
        sub_Regim_set()
        sub_LV_KORP_POP()
        sub_KOR_POPULATE()
    End Sub
    '
    Private Sub sub_PRM_SET(ByVal ParamArray o_Val() As Object)
        ' OleDb placeholders are positional, so the arguments must follow the order of the "?"
        ' marks in CommandText; the "?" name itself is ignored. A call with no arguments only
        ' clears the list.
        SK_Command_1.Parameters.Clear()
        For Each o_v As Object In o_Val
            SK_Command_1.Parameters.AddWithValue("?", o_v)
        Next
    End Sub
    '
    Private Sub sub_LV_KORP_set()
        With c_LV_KORP
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .MultiSelect = False
            .View = View.Details
            ' Zero-width first column holds krp_in; the click and key handlers read the key from
            ' SubItems(0).
            .Columns.Add("in", 0)
            .Columns.Add("Имя 1", 120)
            .Columns.Add("Имя 2", 120)
            .Columns.Add("Имя 3", 120)
        End With
    End Sub
    '
    Private Sub sub_LV_KORP_POP()
        Dim newLI As New ListViewItem
        c_LV_KORP.Items.Clear()
        ' The filter must be resolved before the SQL is built; it may also switch itself off when
        ' the search box is empty.
        sub_FILTERtxt_SET()
        i_NS = 0
        ' Without a filter this gives "SELECT * FROM Korp ORDER BY krp_name"; with one, the WHERE
        ' fragment sits before ORDER BY, and its trailing spaces keep the words apart.
        SK_Command_1.CommandText = "SELECT * FROM Korp " & s_SQL_filter_1 & "ORDER BY krp_name"
        If s_SQL_filter_1 <> "" Then
            ' One value per LIKE placeholder: for search text "abc" each of the three name columns
            ' is matched against "%abc%", so a record appears if any of its names contains the
            ' text.
            sub_PRM_SET("%" & c_tb_SEARCH.Text & "%", "%" & c_tb_SEARCH.Text & "%", "%" & c_tb_SEARCH.Text & "%")
        Else
            sub_PRM_SET()
        End If
        SK_Reader_1 = SK_Command_1.ExecuteReader
        Do While SK_Reader_1.Read
            ' The krp_in value becomes the item's text, which is the hidden first column.
            newLI = c_LV_KORP.Items.Add(SK_Reader_1.Item("krp_in"))
            newLI.SubItems.Add(SK_Reader_1.Item("krp_name"))
            ' Empty optional names are shown as "-" so the columns stay aligned.
            If IsDBNull(SK_Reader_1.Item("krp_name_2")) Then
                newLI.SubItems.Add("-")
            Else
                newLI.SubItems.Add(SK_Reader_1.Item("krp_name_2"))
            End If
            If IsDBNull(SK_Reader_1.Item("krp_name_3")) Then
                newLI.SubItems.Add("-")
            Else
                newLI.SubItems.Add(SK_Reader_1.Item("krp_name_3"))
            End If
            ' Records the 1-based count at the moment the selected key is read, e.g. if it is the
            ' third row read, i_NS becomes 3 and the item at index 2 is selected below.
            If i_SK_in_SEL > 0 Then
                If i_SK_in_SEL = SK_Reader_1.Item("krp_in") Then
                    i_NS = c_LV_KORP.Items.Count
                End If
            End If
        Loop
        SK_Reader_1.Close()
        sub_PRM_SET()
        ' i_NS stays 0 when nothing is selected or the selected record was filtered out, and then
        ' no row is highlighted.
        If i_NS > 0 Then
            c_LV_KORP.Items.Item(i_NS - 1).Selected = True
            c_LV_KORP.EnsureVisible(i_NS - 1)
        End If
    End Sub
    '
    Private Sub c_LV_KORP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_LV_KORP.Click
        ' The text is converted implicitly to Integer; unlike KeyUp, a click reloads the panel
        ' even when the same row is clicked again.
        i_SK_in_SEL = c_LV_KORP.FocusedItem.SubItems.Item(0).Text
        sub_KOR_POPULATE()
    End Sub
    '
    Private Sub c_LV_KORP_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c_LV_KORP.KeyUp
        ' KeyUp fires for every key, so the panel is reloaded only when arrow or other keys
        ' actually moved focus to a different record.
        If c_LV_KORP.FocusedItem Is Nothing Then Exit Sub
        If i_SK_in_SEL = c_LV_KORP.FocusedItem.SubItems.Item(0).Text Then
            Exit Sub
        End If
        i_SK_in_SEL = c_LV_KORP.FocusedItem.SubItems.Item(0).Text
        sub_KOR_POPULATE()
    End Sub
    '---------------------------------------------------------------------------------------
    ' If lib mode = 0 - simple
    ' If lib mode = 1 - select from list for transfer to proj
    '---------------------------------------------------------------------------------------
    Private Sub sub_Regim_set()
        ' Any other value leaves the controls as the designer set them.
        Select Case ht_PUB_tmp.Item("SK_Reg")
            Case 0
                sub_Reg_set_0()
            Case 1
                sub_Reg_set_1()
        End Select
    End Sub
    '
    Private Sub sub_Reg_set_0()
        ' The save button c_bt_SK_sel is hidden in view mode and relabelled for saving in new and
        ' edit modes; the list, filter and search box are locked while a record is being entered,
        ' so the selection cannot change under unsaved text.
        Select Case i_SK_Reg_1
            Case 0 ' show
                c_LV_KORP.Enabled = True
                c_BT_ft.Enabled = True
                c_tb_SEARCH.Enabled = True
                c_bt_NewPic_0.Enabled = False
                c_bt_DelPic_0.Enabled = False
                c_bt_NewPic_1.Enabled = False
                c_bt_DelPic_1.Enabled = False
                c_tb_Name_1.ReadOnly = True
                c_tb_Name_1.BackColor = Color.LightCyan
                c_tb_Name_2.ReadOnly = True
                c_tb_Name_2.BackColor = Color.LightCyan
                c_tb_Name_3.ReadOnly = True
                c_tb_Name_3.BackColor = Color.LightCyan
                c_tb_skNote.ReadOnly = True
                c_tb_skNote.BackColor = Color.LightCyan
                c_bt_KRP_new.Enabled = True
                c_bt_KRP_new.Text = "Новый"
                c_bt_KrpEdit.Text = "Изменить"
                c_bt_KrpEdit.Enabled = True
                c_bt_KrpDel.Text = "Удалить"
                c_bt_KrpDel.Enabled = True
                c_bt_SK_sel.Visible = False
                c_bt_SK_sel.Enabled = False
                c_bt_SK_sel.Text = "ВЫБРАТЬ"
                c_bt_SK_exit.Text = "ВЫХОД"
                c_bt_SK_exit.Enabled = True
                c_Bt_PP1.Enabled = True
                c_Bt_PP2.Enabled = True
                b_FILTERtxt_on = False
            Case 1 ' new
                c_LV_KORP.Enabled = False
                c_BT_ft.Enabled = False
                c_tb_SEARCH.Enabled = False
                c_bt_NewPic_0.Enabled = True
                c_bt_DelPic_0.Enabled = True
                c_bt_NewPic_1.Enabled = True
                c_bt_DelPic_1.Enabled = True
                c_tb_Name_1.ReadOnly = False
                c_tb_Name_1.BackColor = Color.LightGreen
                c_tb_Name_2.ReadOnly = False
                c_tb_Name_2.BackColor = Color.LightGreen
                c_tb_Name_3.ReadOnly = False
                c_tb_Name_3.BackColor = Color.LightGreen
                c_tb_skNote.ReadOnly = False
                c_tb_skNote.BackColor = Color.LightGreen
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_new.Text = "Новый"
                c_bt_KrpEdit.Text = "Изменить"
                c_bt_KrpEdit.Enabled = False
                c_bt_KrpDel.Text = "Удалить"
                c_bt_KrpDel.Enabled = False
                c_bt_SK_sel.Visible = True
                c_bt_SK_sel.Enabled = True
                c_bt_SK_sel.Text = "СОХРАНИТЬ"
                c_bt_SK_exit.Text = "ВЫХОД"
                c_bt_SK_exit.Enabled = True
                ' In new mode the big-picture toggles are disabled, unlike edit mode, so the shown
                ' big slot cannot change there.
                c_Bt_PP1.Enabled = False
                c_Bt_PP2.Enabled = False
                b_FILTERtxt_on = False
            Case 2 ' edit
                c_LV_KORP.Enabled = False
                c_BT_ft.Enabled = False
                c_tb_SEARCH.Enabled = False
                c_bt_NewPic_0.Enabled = True
                c_bt_DelPic_0.Enabled = True
                c_bt_NewPic_1.Enabled = True
                c_bt_DelPic_1.Enabled = True
                c_tb_Name_1.ReadOnly = False
                c_tb_Name_1.BackColor = Color.LightGreen
                c_tb_Name_2.ReadOnly = False
                c_tb_Name_2.BackColor = Color.LightGreen
                c_tb_Name_3.ReadOnly = False
                c_tb_Name_3.BackColor = Color.LightGreen
                c_tb_skNote.ReadOnly = False
                c_tb_skNote.BackColor = Color.LightGreen
                c_bt_KRP_new.Enabled = False
                c_bt_KRP_new.Text = "Новый"
                c_bt_KrpEdit.Text = "Изменить"
                c_bt_KrpEdit.Enabled = False
                c_bt_KrpDel.Text = "Удалить"
                c_bt_KrpDel.Enabled = False
                c_bt_SK_sel.Visible = True
                c_bt_SK_sel.Enabled = True
                c_bt_SK_sel.Text = "СОХРАНИТЬ"
                c_bt_SK_exit.Text = "ВЫХОД"
                c_bt_SK_exit.Enabled = True
                c_Bt_PP1.Enabled = True
                c_Bt_PP2.Enabled = True
                b_FILTERtxt_on = False
        End Select
    End Sub
    '
    Private Sub sub_Reg_set_1()
        ' Pick mode: fields are read-only, the new, edit and delete buttons are hidden, and
        ' c_bt_SK_sel serves as the choose button.
        c_LV_KORP.Enabled = True
        c_BT_ft.Enabled = True
        c_tb_SEARCH.Enabled = True
        c_bt_NewPic_0.Enabled = False
        c_bt_DelPic_0.Enabled = False
        c_bt_NewPic_1.Enabled = False
        c_bt_DelPic_1.Enabled = False
        c_tb_Name_1.ReadOnly = True
        c_tb_Name_1.BackColor = Color.LightCyan
        c_tb_Name_2.ReadOnly = True
        c_tb_Name_2.BackColor = Color.LightCyan
        c_tb_Name_3.ReadOnly = True
        c_tb_Name_3.BackColor = Color.LightCyan
        c_tb_skNote.ReadOnly = True
        c_tb_skNote.BackColor = Color.LightCyan
        c_bt_KRP_new.Enabled = False
        c_bt_KRP_new.Visible = False
        c_bt_KrpEdit.Visible = False
        c_bt_KrpEdit.Enabled = False
        c_bt_KrpDel.Visible = False
        c_bt_KrpDel.Text = "Удалить"
        c_bt_KrpDel.Enabled = False
        c_bt_SK_sel.Visible = True
        c_bt_SK_sel.Enabled = True
        c_bt_SK_sel.Text = "ВЫБРАТЬ"
        c_bt_SK_exit.Text = "ВЫХОД"
        c_bt_SK_exit.Enabled = True
        c_Bt_PP1.Enabled = True
        c_Bt_PP2.Enabled = True
        b_FILTERtxt_on = False
    End Sub
    '
    Private Sub sub_KOR_POPULATE()
        ' With no selection the panel is cleared and both picture boxes are redrawn from the
        ' emptied s_PIC.
        If i_SK_in_SEL = 0 Then
            c_tb_Name_1.Text = ""
            c_tb_Name_2.Text = ""
            c_tb_Name_3.Text = ""
            c_tb_skNote.Text = ""
            s_SK_n_SEL = ""
            s_PIC(0) = ""
            s_PIC(1) = ""
            s_PIC(2) = ""
            sub_PIC_VIS(0)
            sub_PIC_BIG_set()
        Else
            ' Reading the row back from the database also discards any unsaved s_PIC names, which
            ' is why cancelling an edit calls this method.
            SK_Command_1.CommandText = "SELECT * FROM Korp WHERE krp_in = " & i_SK_in_SEL.ToString & " ORDER BY krp_name"
            SK_Reader_1 = SK_Command_1.ExecuteReader()
            ' If the key matches no row, the panel keeps its previous contents.
            If SK_Reader_1.Read Then
                s_SK_n_SEL = Trim(SK_Reader_1.Item("krp_name"))
                c_tb_Name_1.Text = s_SK_n_SEL
                If IsDBNull(SK_Reader_1.Item("krp_name_2")) Then
                    c_tb_Name_2.Text = ""
                Else
                    c_tb_Name_2.Text = SK_Reader_1.Item("krp_name_2")
                End If
                If IsDBNull(SK_Reader_1.Item("krp_name_3")) Then
                    c_tb_Name_3.Text = ""
                Else
                    c_tb_Name_3.Text = SK_Reader_1.Item("krp_name_3")
                End If
                If IsDBNull(SK_Reader_1.Item("krp_note")) Then
                    c_tb_skNote.Text = ""
                Else
                    c_tb_skNote.Text = SK_Reader_1.Item("krp_note")
                End If
                ' Names are trimmed so the length checks and the path concatenation see the bare
                ' file name.
                If IsDBNull(SK_Reader_1.Item("krp_IMG_small")) Then
                    s_PIC(0) = ""
                Else
                    s_PIC(0) = Trim(SK_Reader_1.Item("krp_IMG_small"))
                End If
                ' The small picture is drawn as soon as its name is known; the big slots are drawn
                ' together after both names are read.
                sub_PIC_VIS(0)
                If IsDBNull(SK_Reader_1.Item("krp_IMG_big")) Then
                    s_PIC(1) = ""
                Else
                    s_PIC(1) = Trim(SK_Reader_1.Item("krp_IMG_big"))
                End If
                If IsDBNull(SK_Reader_1.Item("krp_IMG_2_big")) Then
                    s_PIC(2) = ""
                Else
                    s_PIC(2) = Trim(SK_Reader_1.Item("krp_IMG_2_big"))
                End If
                sub_PIC_BIG_set()
            End If
            SK_Reader_1.Close()
        End If
    End Sub
    '
    Private Sub sub_PIC_BIG_set()
        ' A panel turns GreenYellow when its slot holds a name longer than one character, Tan
        ' otherwise, so both slots are marked even though only one is shown.
        If Len(s_PIC(1)) > 1 Then
            c_Pn_PP1.BackColor = Color.GreenYellow
        Else
            c_Pn_PP1.BackColor = Color.Tan
        End If
        If Len(s_PIC(2)) > 1 Then
            c_Pn_PP2.BackColor = Color.GreenYellow
        Else
            c_Pn_PP2.BackColor = Color.Tan
        End If
        ' i_PICbig_sel 1 maps to case 0 and shows slot 1, 2 maps to case 1 and shows slot 2; any
        ' other value shows the "none" placeholder and leaves both buttons unhighlighted.
        Select Case i_PICbig_sel - 1
            Case 0
                c_Bt_PP1.BackColor = Color.Coral
                c_Bt_PP2.BackColor = Color.Tan
                sub_PIC_VIS(1)
            Case 1
                c_Bt_PP1.BackColor = Color.Tan
                c_Bt_PP2.BackColor = Color.Coral
                sub_PIC_VIS(2)
            Case Else
                ' Backslashes are replaced with the platform separator so the paths also resolve
                ' where "/" is used.
                c_Pic_b.Image = System.Drawing.Image.FromFile((s_PRG_set_path & "PIC_none.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
                c_Lb_FNb.Text = ""
                c_Bt_PP1.BackColor = Color.Tan
                c_Bt_PP2.BackColor = Color.Tan
        End Select
    End Sub
    '
    Private Sub sub_PIC_VIS(ByVal i_Exe As Integer)
        ' Slots 1 and 2 share the same big picture box, label and buttons, so only one big image
        ' is visible at a time and those buttons act on i_PICbig_sel.
        Dim c_pic As PictureBox = Nothing
        Dim c_btDEL As Button = Nothing
        Dim c_btNEW As Button = Nothing
        Dim c_fn As Label = Nothing
        ' Callers pass only 0, 1 or 2.
        Select Case i_Exe
            Case 0
                c_pic = c_Pic_s
                c_btDEL = c_bt_DelPic_0
                c_btNEW = c_bt_NewPic_0
                c_fn = c_Lb_FNs
            Case 1
                c_pic = c_Pic_b
                c_btDEL = c_bt_DelPic_1
                c_btNEW = c_bt_NewPic_1
                c_fn = c_Lb_FNb
            Case 2
                c_pic = c_Pic_b
                c_btDEL = c_bt_DelPic_1
                c_btNEW = c_bt_NewPic_1
                c_fn = c_Lb_FNb
        End Select
        '
        If IsNothing(c_pic.Image) Then
        Else
            ' Image.FromFile keeps its file locked until the image is disposed, so the old image
            ' is released before another is loaded and before any file is moved or deleted.
            c_pic.Image.Dispose()
            c_pic.Image = Nothing
        End If
        ' Three outcomes: no name shows the "none" placeholder; a name whose file exists loads it
        ' and shows the name; a name whose file is missing shows the PIC_NO1 placeholder with no
        ' name.
        If s_PIC(i_Exe) = "" Then
            c_pic.Image = System.Drawing.Image.FromFile((s_PRG_set_path & "PIC_none.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
            c_btDEL.Enabled = False
            c_fn.Text = ""
            ' The add button is enabled only for an empty slot in new or edit mode.
            Select Case i_SK_Reg_1 ' 0 show  1 new - del  2 edit - del 
                Case Is > 0
                    c_btNEW.Enabled = True
                Case Else
                    c_btNEW.Enabled = False
            End Select
        Else
            ' An occupied slot must be emptied with the delete button before a new image can be
            ' added.
            c_btNEW.Enabled = False
            If System.IO.File.Exists(s_KRP_PIC_path & s_PIC(i_Exe)) Then
                c_pic.Image = System.Drawing.Image.FromFile((s_KRP_PIC_path & s_PIC(i_Exe)).Replace("\"c, IO.Path.DirectorySeparatorChar))
                c_fn.Text = s_PIC(i_Exe)
                If i_SK_Reg_1 > 0 Then
                    ' Delete is offered only when the file was actually loaded and the form is not
                    ' in view mode.
                    c_btDEL.Enabled = True
                End If
            Else
                c_pic.Image = System.Drawing.Image.FromFile((s_PRG_set_path & "PIC_NO1.png").Replace("\"c, IO.Path.DirectorySeparatorChar))
                c_fn.Text = ""
            End If
        End If
    End Sub
    '
    Private Sub c_Bt_PP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_Bt_PP1.Click
        ' Shows slot 1 and redraws the panel colours.
        i_PICbig_sel = 1
        sub_PIC_BIG_set()
    End Sub
    '
    Private Sub c_Bt_PP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_Bt_PP2.Click
        ' Shows slot 2 and redraws the panel colours.
        i_PICbig_sel = 2
        sub_PIC_BIG_set()
    End Sub
    '
    Private Sub c_BT_ft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_BT_ft.Click
        ' The selection is reset because the refilled list may not contain the old record; if the
        ' box is empty when switching on, sub_FILTERtxt_SET switches the filter straight back off.
        b_FILTERtxt_on = Not (b_FILTERtxt_on)
        i_SK_in_SEL = 0
        sub_LV_KORP_POP()
        sub_KOR_POPULATE()
    End Sub
    '
    Private Sub sub_FILTERtxt_SET()
        ' While the filter is on, the box is read-only so the text bound to the LIKE parameters
        ' always matches what the user sees.
        If b_FILTERtxt_on Then
            Dim s_ft As String
            s_ft = Trim(c_tb_SEARCH.Text)
            c_tb_SEARCH.Text = s_ft
            If Len(s_ft) = 0 Then
                s_SQL_filter_1 = ""
                c_tb_SEARCH.BackColor = Color.LemonChiffon
                c_tb_SEARCH.ReadOnly = False
                c_BT_ft.Text = "отключено"
                b_FILTERtxt_on = False
            Else
                ' Three placeholders, matching the three values bound in sub_LV_KORP_POP.
                s_SQL_filter_1 = " WHERE krp_name LIKE ?  OR krp_name_2 LIKE ?  OR krp_name_3 LIKE ?  "
                c_tb_SEARCH.BackColor = Color.Coral
                c_tb_SEARCH.ReadOnly = True
                c_BT_ft.Text = "включен"
            End If
        Else
            s_SQL_filter_1 = ""
            c_tb_SEARCH.BackColor = Color.LemonChiffon
            c_tb_SEARCH.ReadOnly = False
            c_BT_ft.Text = "отключено"
        End If
    End Sub
    '
    Private Sub c_bt_NewPic_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_NewPic_0.Click
        Dim s_ftn As String
        ' View mode exits silently; new mode refuses with a message because pictures are only
        ' written by EDIT_Save, which needs an existing key.
        Select Case i_SK_Reg_1 ' 0 show  1 new - del  2 edit - del 
            Case Is = 0
                Exit Sub
            Case Is = 1
                MsgBox(" Добавление картинок возможно в режиме редактирования. " & vbNewLine & _
                       " Сохраните новый корпус, а затем откройте его для редактирования.")
                Exit Sub
        End Select
        '
        If s_PIC(0) <> "" Then
            Exit Sub
        End If
        ' Reg_img is set before the dialog opens, and F_name and F_path are read back from the
        ' shared table after it closes; an empty F_name means nothing was chosen.
        ht_PUB_tmp.Item("Reg_img") = 1
        frm_OPEN_IMG.ShowDialog()
        If ht_PUB_tmp.Item("F_name") <> "" Then
            If System.IO.File.Exists(ht_PUB_tmp.Item("F_path") & ht_PUB_tmp.Item("F_name")) Then
                ' Mid from Len-3 keeps the last four characters, e.g. "photo.jpg" (length 9) gives
                ' ".jpg".
                s_ftn = Mid(ht_PUB_tmp.Item("F_name"), Len(ht_PUB_tmp.Item("F_name")) - 3)
                ' The temporary name "New_0" plus the extension marks the file as uncommitted;
                ' EDIT_Save renames it. Overwrite True replaces any earlier temporary file of the
                ' same name.
                s_PIC(0) = "New_0" & s_ftn
                System.IO.File.Copy(ht_PUB_tmp.Item("F_path") & ht_PUB_tmp.Item("F_name"), s_KRP_PIC_path & s_PIC(0), True)
            End If
            sub_PIC_VIS(0)
        End If
    End Sub
    '
    Private Sub c_bt_NewPic_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_NewPic_1.Click
        Dim s_ftn As String
        Select Case i_SK_Reg_1 ' 0 show  1 new - del  2 edit - del 
            Case Is = 0
                Exit Sub
            Case Is = 1
                MsgBox(" Добавление картинок возможно в режиме редактирования. " & vbNewLine & _
                       " Сохраните новый корпус, а затем откройте его для редактирования.")
                Exit Sub
        End Select
        ' i_PICbig_sel indexes s_PIC, so only slots 1 and 2 are accepted.
        If i_PICbig_sel > 2 Or i_PICbig_sel < 1 Then Exit Sub
        If s_PIC(i_PICbig_sel) <> "" Then
            Exit Sub
        End If
        ht_PUB_tmp.Item("Reg_img") = 1
        frm_OPEN_IMG.ShowDialog()
        If ht_PUB_tmp.Item("F_name") <> "" Then
            If System.IO.File.Exists(ht_PUB_tmp.Item("F_path") & ht_PUB_tmp.Item("F_name")) Then
                s_ftn = Mid(ht_PUB_tmp.Item("F_name"), Len(ht_PUB_tmp.Item("F_name")) - 3)
                ' E.g. slot 2 with ".png" gives "New_2.png".
                s_PIC(i_PICbig_sel) = "New_" & i_PICbig_sel.ToString & s_ftn
                System.IO.File.Copy(ht_PUB_tmp.Item("F_path") & ht_PUB_tmp.Item("F_name"), s_KRP_PIC_path & s_PIC(i_PICbig_sel), True)
            End If
            ' Redraws both panel colours and the currently shown big slot.
            sub_PIC_BIG_set()
        End If
    End Sub
    '
    Private Sub c_bt_DelPic_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_DelPic_0.Click
        ' Only edit mode deletes; just the in-memory name is cleared, and EDIT_Save later removes
        ' the stored file and blanks the column.
        If i_SK_Reg_1 <> 2 Then Exit Sub
        If MsgBox("УДАЛИТЬ ???", MsgBoxStyle.YesNo) = vbYes Then
            s_PIC(0) = ""
            sub_PIC_VIS(0)
        End If
    End Sub
    '
    Private Sub c_bt_DelPic_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_DelPic_1.Click
        If i_SK_Reg_1 <> 2 Then Exit Sub
        If MsgBox("УДАЛИТЬ ???", MsgBoxStyle.YesNo) = vbYes Then
            ' Clears whichever big slot is currently displayed.
            Select Case i_PICbig_sel - 1
                Case 0
                    s_PIC(1) = ""
                    sub_PIC_BIG_set()
                Case 1
                    s_PIC(2) = ""
                    sub_PIC_BIG_set()
            End Select
        End If
    End Sub
    '
    Private Sub c_bt_SK_sel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_SK_sel.Click
        ' In full mode the button saves: after validation passes, the form returns to view mode,
        ' refills the list (which reselects the key set by the save) and reloads the panel. In
        ' view mode it does nothing.
        Select Case ht_PUB_tmp.Item("SK_Reg")
            Case Is = 0
                Select Case i_SK_Reg_1
                    Case Is = 0
                    Case Is = 1
                        If fnc_NEW_PROV() Then
                            NEW_Save()
                            i_SK_Reg_1 = 0
                            sub_Regim_set()
                            sub_LV_KORP_POP()
                            sub_KOR_POPULATE()
                        End If
                    Case Is = 2
                        If fnc_EDIT_PROV() Then
                            EDIT_Save()
                            i_SK_Reg_1 = 0
                            sub_Regim_set()
                            sub_LV_KORP_POP()
                            sub_KOR_POPULATE()
                        End If
                End Select
            ' Pick mode returns the chosen name, or "" with no selection, and closes the form.
            Case Is = 1
                If i_SK_in_SEL = 0 Then
                    ht_PUB_tmp.Item("SK_SEL") = ""
                Else
                    ht_PUB_tmp.Item("SK_SEL") = s_SK_n_SEL
                End If
                Me.Close()
                Me.Dispose()
        End Select
    End Sub
    '-------------------------------------------------------------------------------------------
    '------------- new kor -----------------------------------------------------------------------
    Private Sub c_bt_KRP_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_KRP_new.Click
        ' New records start only from view mode in full mode; clearing the selection empties the
        ' panel for entry.
        If ht_PUB_tmp.Item("SK_Reg") = 0 And i_SK_Reg_1 = 0 Then
            i_SK_Reg_1 = 1
            i_SK_in_SEL = 0
            sub_Regim_set()
            sub_KOR_POPULATE()
        End If
    End Sub
    '
    Private Function fnc_NEW_PROV() As Boolean
        Dim i_test As Integer
        ' The result stays True unless a check fails, which sets False and exits at once.
        fnc_NEW_PROV = True
        s_N1 = Trim(c_tb_Name_1.Text)
        ' Mid(s, 1, 25) truncates to 25 characters (150 for the note), and the truncated text is
        ' written back so the user sees what will be stored.
        s_N1 = Mid(s_N1, 1, 25)
        c_tb_Name_1.Text = s_N1
        s_N2 = Trim(c_tb_Name_2.Text)
        s_N2 = Mid(s_N2, 1, 25)
        c_tb_Name_2.Text = s_N2
        s_N3 = Trim(c_tb_Name_3.Text)
        s_N3 = Mid(s_N3, 1, 25)
        c_tb_Name_3.Text = s_N3
        s_Koment = Trim(c_tb_skNote.Text)
        s_Koment = Mid(s_Koment, 1, 150)
        c_tb_skNote.Text = s_Koment
        ' Only the first name is required; the second and third are checked only when not empty.
        If s_N1 = "" Then
            MsgBox("Нужно указать наименование корпуса")
            fnc_NEW_PROV = False
            Exit Function
        End If
        i_test = 0
        ' Each name is compared against all three name columns, so no name may repeat any name of
        ' any record. ExecuteScalar returns the first krp_in found, or Nothing, which converts to
        ' 0, when there is no match.
        SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE Krp_name = ?" & _
                                   " OR Krp_name_2 = ?" & _
                                   " OR Krp_name_3 = ?"
        sub_PRM_SET(s_N1, s_N1, s_N1)
        i_test = SK_Command_1.ExecuteScalar
        sub_PRM_SET()
        If i_test > 0 Then
            MsgBox("Корпуc с именем  '" & s_N1 & "'  есть в БД. ")
            fnc_NEW_PROV = False
            Exit Function
        End If
        If s_N2 <> "" Then
            i_test = 0
            SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE Krp_name = ?" & _
                                       " OR Krp_name_2 = ?" & _
                                       " OR Krp_name_3 = ?"
            sub_PRM_SET(s_N2, s_N2, s_N2)
            i_test = SK_Command_1.ExecuteScalar
            sub_PRM_SET()
            If i_test > 0 Then
                MsgBox("Корпуc с именем  '" & s_N2 & "'  есть в БД. ")
                fnc_NEW_PROV = False
                Exit Function
            End If
        End If
        If s_N3 <> "" Then
            i_test = 0
            SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE Krp_name = ?" & _
                                       " OR Krp_name_2 = ?" & _
                                       " OR Krp_name_3 = ?"
            sub_PRM_SET(s_N3, s_N3, s_N3)
            i_test = SK_Command_1.ExecuteScalar
            sub_PRM_SET()
            If i_test > 0 Then
                MsgBox("Корпуc с именем  '" & s_N3 & "'  есть в БД. ")
                fnc_NEW_PROV = False
                Exit Function
            Else

            End If
        Else
            'don't check none
        End If
    End Function
    '
    Private Sub NEW_Save()
        ' Only the four text columns are inserted; images cannot be added until the record is
        ' reopened in edit mode.
        Dim lg_rep As Long
        SK_Command_1.CommandText = "INSERT INTO Korp (Krp_name, Krp_name_2, Krp_name_3, Krp_note) VALUES (?" & _
                  ", ?" & _
                  ", ?" & _
                  ", ?" & _
                  ")"
        sub_PRM_SET(s_N1, s_N2, s_N3, s_Koment)
        lg_rep = SK_Command_1.ExecuteNonQuery
        sub_PRM_SET()
        If lg_rep > 0 Then
            ' The new key is read back by krp_name, which finds exactly this record because
            ' fnc_NEW_PROV rejected any existing use of that name.
            SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE krp_name = ? "
            sub_PRM_SET(s_N1)
            i_SK_in_SEL = SK_Command_1.ExecuteScalar
            sub_PRM_SET()
        Else
            ' If the insert affected no rows, nothing is selected afterwards.
            i_SK_in_SEL = 0
        End If
    End Sub
    '-------------- Edit Kr ----------------------------------------------------------------
    Private Sub c_bt_KrpEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_KrpEdit.Click
        ' Editing starts only from view mode in full mode with a record selected; the key is kept
        ' so the panel reloads the same record.
        If ht_PUB_tmp.Item("SK_Reg") = 0 And i_SK_Reg_1 = 0 And i_SK_in_SEL > 0 Then
            i_SK_Reg_1 = 2
            sub_Regim_set()
            sub_KOR_POPULATE()
        End If
    End Sub
    '
    Private Function fnc_EDIT_PROV() As Boolean
        Dim i_test As Integer
        ' Same checks as fnc_NEW_PROV but without truncation, and the current record is excluded
        ' so it may keep its own names.
        fnc_EDIT_PROV = True
        s_N1 = Trim(c_tb_Name_1.Text)
        c_tb_Name_1.Text = s_N1
        s_N2 = Trim(c_tb_Name_2.Text)
        c_tb_Name_2.Text = s_N2
        s_N3 = Trim(c_tb_Name_3.Text)
        c_tb_Name_3.Text = s_N3
        s_Koment = Trim(c_tb_skNote.Text)
        c_tb_skNote.Text = s_Koment
        If s_N1 = "" Then
            MsgBox("Нужно указать наименование корпуса")
            fnc_EDIT_PROV = False
            Exit Function
        End If
        i_test = 0
        ' E.g. with key 7 the SQL ends "AND Krp_in <> 7", so only other records count as
        ' duplicates.
        SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE (Krp_name = ?" & _
                                   " OR Krp_name_2 = ?" & _
                                   " OR Krp_name_3 = ?)" & _
                                   " AND Krp_in <> " & i_SK_in_SEL
        sub_PRM_SET(s_N1, s_N1, s_N1)
        i_test = SK_Command_1.ExecuteScalar
        sub_PRM_SET()
        If i_test > 0 Then
            MsgBox("Корпуc с именем  '" & s_N1 & "'  есть в БД. ")
            fnc_EDIT_PROV = False
            Exit Function
        End If
        If s_N2 <> "" Then
            i_test = 0
            SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE (Krp_name = ?" & _
                                       " OR Krp_name_2 = ?" & _
                                       " OR Krp_name_3 = ?)" & _
                                   " AND Krp_in <> " & i_SK_in_SEL
            sub_PRM_SET(s_N2, s_N2, s_N2)
            i_test = SK_Command_1.ExecuteScalar
            sub_PRM_SET()
            If i_test > 0 Then
                MsgBox("Корпуc с именем  '" & s_N2 & "'  есть в БД. ")
                fnc_EDIT_PROV = False
                Exit Function
            End If
        End If
        If s_N3 <> "" Then
            i_test = 0
            SK_Command_1.CommandText = "SELECT krp_in FROM Korp WHERE (Krp_name = ?" & _
                                       " OR Krp_name_2 = ?" & _
                                       " OR Krp_name_3 = ?)" & _
                                   " AND Krp_in <> " & i_SK_in_SEL
            sub_PRM_SET(s_N3, s_N3, s_N3)
            i_test = SK_Command_1.ExecuteScalar
            sub_PRM_SET()
            If i_test > 0 Then
                MsgBox("Корпуc с именем  '" & s_N3 & "'  есть в БД. ")
                fnc_EDIT_PROV = False
                Exit Function
            Else

            End If
        Else
            'don't check none
        End If
    End Function
    ''' <summary>
    ''' Writes the text fields, then processes each image slot in turn: "" deletes the stored file
    ''' and blanks its column; a "New_" name is renamed to its final name and stored; any other name
    ''' is left as it is.
    ''' </summary>
    Private Sub EDIT_Save()
        Dim s_tmp As String
        Dim lg_rep As Long

        ' Both boxes release their images first so the files can be deleted or moved below;
        ' DoEvents lets pending UI work run before the file operations.
        If IsNothing(c_Pic_s.Image) Then
        Else
            c_Pic_s.Image.Dispose()
            c_Pic_s.Image = Nothing
        End If
        If IsNothing(c_Pic_b.Image) Then
        Else
            c_Pic_b.Image.Dispose()
            c_Pic_b.Image = Nothing
        End If
        System.Windows.Forms.Application.DoEvents()
        SK_Command_1.CommandText = "UPDATE Korp SET Krp_name = ?" & _
                                   ", Krp_name_2 = ?" & _
                                   ", Krp_name_3 = ?" & _
                                   ", Krp_note = ?" & _
                                   " WHERE Krp_in = " & i_SK_in_SEL
        sub_PRM_SET(s_N1, s_N2, s_N3, s_Koment)
        SK_Command_1.ExecuteNonQuery()
        sub_PRM_SET()
        ' SIM1
        If s_PIC(0) = "" Then
            SK_Command_1.CommandText = "SELECT Krp_IMG_small FROM Korp WHERE Krp_in = " & i_SK_in_SEL
            SK_Reader_1 = SK_Command_1.ExecuteReader()
            If SK_Reader_1.Read Then
                If IsDBNull(SK_Reader_1.Item("Krp_IMG_small")) Then
                    s_tmp = ""
                Else
                    s_tmp = Trim(SK_Reader_1.Item("Krp_IMG_small"))
                End If
                ' Closed before the command is reused for the UPDATE.
                SK_Reader_1.Close()
                If s_tmp <> "" Then
                    If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                        Try
                            System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                        Catch ex As Exception
                            MsgBox("Не могу удалить файл: " & s_tmp)
                        End Try
                    End If
                    SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_small = '' WHERE Krp_in = " & i_SK_in_SEL
                    SK_Command_1.ExecuteNonQuery()
                End If
            End If
        ElseIf Mid(s_PIC(0), 1, 5) = "New_0" Then
            ' E.g. key 7 and s_PIC(0) "New_0.jpg": the base "k_7_K0" plus Mid(..., 6) ".jpg" gives
            ' "k_7_K0.jpg".
            s_tmp = fnc_New_PIC_name(0)
            If s_tmp <> "" Then
                s_tmp = s_tmp & Mid(s_PIC(0), 6)
                If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                    Try
                        System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                    Catch ex As Exception
                        MsgBox("Не могу удалить файл: " & s_tmp)
                        ' If the old target cannot be removed, the whole save stops here and the
                        ' remaining slots are not processed.
                        Exit Sub
                    End Try
                End If
                ' The temporary file becomes the final name, and only then is that name stored in
                ' the column.
                System.IO.File.Move(s_KRP_PIC_path & s_PIC(0), s_KRP_PIC_path & s_tmp)
                SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_small = ? WHERE Krp_in = " & i_SK_in_SEL
                sub_PRM_SET(s_tmp)
                SK_Command_1.ExecuteNonQuery()
                sub_PRM_SET()
            End If
        Else
            ' without changes
        End If
        ' BIG1
        If s_PIC(1) = "" Then
            SK_Command_1.CommandText = "SELECT Krp_IMG_big FROM Korp WHERE Krp_in = " & i_SK_in_SEL
            SK_Reader_1 = SK_Command_1.ExecuteReader()
            If SK_Reader_1.Read Then
                If IsDBNull(SK_Reader_1.Item("Krp_IMG_big")) Then
                    s_tmp = ""
                Else
                    s_tmp = Trim(SK_Reader_1.Item("Krp_IMG_big"))
                End If
                SK_Reader_1.Close()
                ' A blank or missing stored name needs no file or column change.
                If s_tmp <> "" Then
                    If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                        System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                    End If
                    SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_big = '' WHERE Krp_in = " & i_SK_in_SEL
                    SK_Command_1.ExecuteNonQuery()
                End If
            End If
        ElseIf Mid(s_PIC(1), 1, 5) = "New_1" Then
            ' Same rename as slot 0, with final names ending "_K1".
            s_tmp = fnc_New_PIC_name(1)
            If s_tmp <> "" Then
                s_tmp = s_tmp & Mid(s_PIC(1), 6)
                If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                    Try
                        System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                    Catch ex As Exception
                        MsgBox("Не могу удалить файл: " & s_tmp)
                        Exit Sub
                    End Try
                End If
                System.IO.File.Move(s_KRP_PIC_path & s_PIC(1), s_KRP_PIC_path & s_tmp)
                SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_big = ? WHERE Krp_in = " & i_SK_in_SEL
                sub_PRM_SET(s_tmp)
                SK_Command_1.ExecuteNonQuery()
                sub_PRM_SET()
            End If
        Else
            ' without changes
        End If
        ' BIG2
        If s_PIC(2) = "" Then
            SK_Command_1.CommandText = "SELECT Krp_IMG_2_big FROM Korp WHERE Krp_in = " & i_SK_in_SEL
            SK_Reader_1 = SK_Command_1.ExecuteReader()
            If SK_Reader_1.Read Then
                If IsDBNull(SK_Reader_1.Item("Krp_IMG_2_big")) Then
                    s_tmp = ""
                Else
                    s_tmp = Trim(SK_Reader_1.Item("Krp_IMG_2_big"))
                End If
                SK_Reader_1.Close()
                If s_tmp <> "" Then
                    If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                        System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                    End If
                    SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_2_big = '' WHERE Krp_in = " & i_SK_in_SEL
                    SK_Command_1.ExecuteNonQuery()
                End If
            End If
        ElseIf Mid(s_PIC(2), 1, 5) = "New_2" Then
            ' Same rename as slot 0, with final names ending "_K2".
            s_tmp = fnc_New_PIC_name(2)
            If s_tmp <> "" Then
                s_tmp = s_tmp & Mid(s_PIC(2), 6)
                If System.IO.File.Exists(s_KRP_PIC_path & s_tmp) Then
                    Try
                        System.IO.File.Delete(s_KRP_PIC_path & s_tmp)
                    Catch ex As Exception
                        MsgBox("Не могу удалить файл: " & s_tmp)
                        Exit Sub
                    End Try
                End If
                System.IO.File.Move(s_KRP_PIC_path & s_PIC(2), s_KRP_PIC_path & s_tmp)
                SK_Command_1.CommandText = "UPDATE Korp SET  Krp_IMG_2_big = ? WHERE Krp_in = " & i_SK_in_SEL
                sub_PRM_SET(s_tmp)
                SK_Command_1.ExecuteNonQuery()
                sub_PRM_SET()
            End If
        Else
            ' without changes
        End If
    End Sub
    '
    Private Function fnc_New_PIC_name(ByVal i_IP As Integer) As String
        ' Returns "" for a slot outside 0 to 2, which makes the callers skip the rename; e.g. key
        ' 12 and slot 1 give "k_12_K1".
        fnc_New_PIC_name = ""
        If i_IP < 0 Or i_IP > 2 Then
            Exit Function
        End If
        Select Case i_IP
            Case 0
                fnc_New_PIC_name = "k_" & i_SK_in_SEL.ToString & "_K0"
            Case 1
                fnc_New_PIC_name = "k_" & i_SK_in_SEL.ToString & "_K1"
            Case 2
                fnc_New_PIC_name = "k_" & i_SK_in_SEL.ToString & "_K2"
        End Select
    End Function
    '
    Private Sub c_bt_KrpDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_KrpDel.Click
        Sub_DELETE_Korp()
    End Sub
    '
    Private Sub Sub_DELETE_Korp()
        Dim i_rep As Integer
        ' Deletion is allowed only from view mode in full mode with a record selected.
        If ht_PUB_tmp.Item("SK_Reg") = 0 And i_SK_Reg_1 = 0 And i_SK_in_SEL > 0 Then
            If MsgBox("Удалить корпус ?", MsgBoxStyle.YesNo) = vbYes Then
                ' Both images are released so their files can be deleted after the row is removed.
                c_Pic_b.Image.Dispose()
                c_Pic_s.Image.Dispose()
                SK_Command_1.CommandText = "DELETE * FROM Korp WHERE Krp_in = " & i_SK_in_SEL
                i_rep = SK_Command_1.ExecuteNonQuery
                ' Files are removed only when the row was deleted, using the names still held in
                ' s_PIC from the last panel load.
                If i_rep > 0 Then
                    If System.IO.File.Exists(s_KRP_PIC_path & s_PIC(0)) Then
                        System.IO.File.Delete(s_KRP_PIC_path & s_PIC(0))
                    End If
                    If System.IO.File.Exists(s_KRP_PIC_path & s_PIC(1)) Then
                        System.IO.File.Delete(s_KRP_PIC_path & s_PIC(1))
                    End If
                    If System.IO.File.Exists(s_KRP_PIC_path & s_PIC(2)) Then
                        System.IO.File.Delete(s_KRP_PIC_path & s_PIC(2))
                    End If
                End If
                ' After a delete, the selection is cleared, the list is refilled without the
                ' record and the panel is emptied.
                i_SK_in_SEL = 0
                sub_Regim_set()
                sub_LV_KORP_POP()
                sub_KOR_POPULATE()
            End If
        End If
    End Sub
    '
    Private Sub c_bt_SK_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_SK_exit.Click
        ' In full mode, view state closes the form; new state cancels and clears the selection;
        ' edit state cancels, keeps the selection and reloads the record from the database,
        ' dropping unsaved changes, without refilling the unchanged list.
        If ht_PUB_tmp.Item("SK_Reg") = 0 Then
            Select Case i_SK_Reg_1
                Case Is = 0
                    Me.Close()
                    Me.Dispose()
                Case Is = 1
                    i_SK_Reg_1 = 0
                    i_SK_in_SEL = 0
                    sub_Regim_set()
                    sub_LV_KORP_POP()
                    sub_KOR_POPULATE()
                Case Is = 2
                    i_SK_Reg_1 = 0
                    sub_Regim_set()
                    sub_KOR_POPULATE()
                    c_LV_KORP.Select()
            End Select
        End If
        ' In pick mode the exit button cancels: SK_SEL is set to "" before the form closes.
        If ht_PUB_tmp.Item("SK_Reg") = 1 Then
            ht_PUB_tmp.Item("SK_SEL") = ""
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    '
End Class
