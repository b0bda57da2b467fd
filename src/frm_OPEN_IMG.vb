''' <summary>
''' Lets the user pick a picture file, either by browsing drives and folders (ht_PUB_tmp("Reg_img")
''' = 1) or from a database list of element pictures (= 2), and hands the choice back through
''' ht_PUB_tmp("F_path") and ht_PUB_tmp("F_name"), which Load first clears to "". Load builds the
''' list columns for the mode, settles the name filter state and fills c_LV_FS. Clicks and arrow
''' keys then preview the focused image in c_Pic_, while Enter or double-click in browse mode moves
''' s_Path_A and refills the list. Every list row carries a type code in its last column (0 drive, 1
''' up, 2 folder, 3 image), and preview, navigation and selection all branch on it. The previous
''' preview image is disposed before a new one is loaded or the form closes.
''' </summary>
Public Class frm_OPEN_IMG

    ''' <summary>
    ''' Either "" for the drive list, or a folder path that always ends with the separator, so a
    ''' child name can be appended directly.
    ''' </summary>
    Dim s_Path_A As String                  '= текущий относительный путь
    ''' <summary>
    ''' Holds s_Path_A as it was before the last navigation step; it is set in LV_ENTER, and the
    ''' error handler in LV_FS_Populate_R1 falls back to it.
    ''' </summary>
    Dim s_Path_Back As String               '= preview относительный путь
    '------------------------------------------------------------------------------------
    Dim db_CI_1 As New OleDb.OleDbCommand   '- command связан со считывателем
    ''' <summary>
    ''' Opened and closed within LV_FS_Populate_R2.
    ''' </summary>
    Dim db_RI_1 As OleDb.OleDbDataReader    '- считыватель - reader db
    '------------------------------------------------------------------------------------
    Dim b_FILTER_PIC_on As Boolean
    ''' <summary>
    ''' Either "" or the fragment " AND el_Name LIKE ?" appended to the mode 2 query; its one
    ''' placeholder is filled from s_FILTER_PIC_str.
    ''' </summary>
    Dim s_FILTER_PIC_sql As String
    ''' <summary>
    ''' Trimmed filter text, read from c_tb_Elem1 only while the filter is being switched on, and
    ''' wrapped in % for the LIKE parameter.
    ''' </summary>
    Dim s_FILTER_PIC_str As String
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub frm_OPEN_IMG_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared first, so a caller reading F_path and F_name after the form closes sees ""
        ' unless Yes_files stored a picture.
        ht_PUB_tmp("F_path") = ""
        ht_PUB_tmp("F_name") = ""
        If IsNothing(c_Pic_.Image) = False Then
            c_Pic_.Image.Dispose()
            c_Pic_.Image = Nothing
        End If
        b_FILTER_PIC_on = False
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        Select Case ht_PUB_tmp("Reg_img")
            Case 1
                c_Lb_txt1.Visible = False
                c_tb_Elem1.Visible = False
                c_BT_ft.Visible = False
                ' Browse mode always starts at the drive list.
                s_Path_A = ""
                LV_FS_SET_R1()
            Case 2
                c_Lb_txt1.Visible = True
                c_tb_Elem1.Visible = True
                c_BT_ft.Visible = True
                ' The path label is hidden because mode 2 paths come from s_DB_E_pic_path, not
                ' from browsing.
                c_lb_PATH.Visible = False
                LV_FS_SET_R2()
                db_CI_1.Connection = o_DB_Connect
        End Select
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        pr_FILTER_SET()
        LV_FS_Populate()
    End Sub
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub LV_FS_SET_R1()
        With c_LV_FS
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .MultiSelect = False
            .View = View.Details
            ' The name column takes the full width; the 1-pixel "n" column is effectively hidden
            ' and "е" holds the type code read as SubItems(2).
            .Columns.Add("in", .Width)
            .Columns.Add("n", 1)
            .Columns.Add("е", 10)
        End With
    End Sub
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub LV_FS_SET_R2()
        With c_LV_FS
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .MultiSelect = False
            .View = View.Details
            ' Mode 2 shows element name, picture number (ish_nom) and file name; the 1-pixel "е"
            ' column holds the type code, read as SubItems(3) and always 3 here.
            .Columns.Add("in", .Width - 40)
            .Columns.Add("n", 40)
            .Columns.Add("файл", 100)
            .Columns.Add("е", 1)
        End With
    End Sub
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub LV_FS_Populate()
        ' Both fill routines clear the list again themselves; this only dispatches on the mode.
        c_LV_FS.Items.Clear()
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
        Select Case ht_PUB_tmp("Reg_img")
            Case 1
                LV_FS_Populate_R1()
            Case 2
                LV_FS_Populate_R2()
        End Select
    End Sub
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub LV_FS_Populate_R1()
        c_LV_FS.Items.Clear()
        Try
            Dim s_FSobj() As String
            Dim s_FSOBJ_F As String
            Dim lng_CNT As Long
            Dim ind_I As Integer
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            If s_Path_A = "" Then
                '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                s_FSobj = IO.Directory.GetLogicalDrives()               '= получение списка логических дисков
                ' Drive names such as "C:\" already end with the separator, so LV_ENTER can store
                ' a chosen one in s_Path_A as is.
                For ind_I = 0 To Linq.Enumerable.Count(IO.Directory.GetLogicalDrives()) - 1
                    c_LV_FS.Items.Add(s_FSobj(ind_I))
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).ImageIndex = 0
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("")
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("0")
                Next
                s_Path_A = ""
                c_lb_PATH.Text = "..."
            Else
                '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                c_LV_FS.Items.Add("...")
                ' The "..." up row gets type code 1, which LV_ENTER treats as a step to the parent
                ' folder.
                c_LV_FS.Items(c_LV_FS.Items.Count - 1).ImageIndex = 1
                c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("")
                c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("1")
                '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                s_FSobj = IO.Directory.GetDirectories(s_Path_A)
                lng_CNT = Linq.Enumerable.Count(IO.Directory.GetDirectories(s_Path_A))
                For ind_I = 0 To lng_CNT - 1
                    ' With s_Path_A = "C:\Pics\", the entry "C:\Pics\Cats" becomes "Cats".
                    s_FSOBJ_F = Replace(s_FSobj(ind_I), s_Path_A, "")   '= выделение имени последнего объекта из полного пути
                    c_LV_FS.Items.Add(s_FSOBJ_F)
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).ImageIndex = 2
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("")
                    c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("2")
                Next
                '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
                s_FSobj = IO.Directory.GetFiles(s_Path_A)
                lng_CNT = Linq.Enumerable.Count(IO.Directory.GetFiles(s_Path_A))
                For ind_I = 0 To lng_CNT - 1
                    s_FSOBJ_F = My.Computer.FileSystem.GetFileInfo(s_FSobj(ind_I)).Name
                    Dim s_EXT As String
                    s_EXT = My.Computer.FileSystem.GetFileInfo(s_FSobj(ind_I)).Extension
                    s_EXT = s_EXT.ToLower

                    ' Only .jpg, .bmp and .png files are listed; the extension is compared in
                    ' lower case, so "Photo.JPG" also passes.
                    If s_EXT = ".jpg" Or _
                        s_EXT = ".bmp" Or _
                        s_EXT = ".png" _
                        Then
                        c_LV_FS.Items.Add(s_FSOBJ_F)
                        c_LV_FS.Items(c_LV_FS.Items.Count - 1).ImageIndex = 3
                        c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("")
                        c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("3")
                    End If
                Next
                c_lb_PATH.Text = s_Path_A
            End If
        Catch ex As Exception
            ' Returns to the previous path and lists it again, so the next step starts from a folder that was listed.
            MsgBox(ex.Message)
            ' The check ends the recursion: on the retry s_Path_A already equals s_Path_Back, so
            ' if that folder also fails, the call ends after its message.
            If s_Path_A <> s_Path_Back Then
                s_Path_A = s_Path_Back
                LV_FS_Populate_R1()
            End If
        End Try
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub LV_FS_Populate_R2()
        ' Joins each element with its picture rows, leaves out the element whose id is in
        ' ht_PUB_tmp("ed_in"), and sorts by name, then by picture number.
        db_CI_1.CommandText = "SELECT el_in, el_name, ish_in, ish_files, ish_nom " & _
            "FROM Element, Element_SH " & _
            "WHERE El_in = ish_el_in" & _
            " AND El_in <> " & ht_PUB_tmp("ed_in").ToString & _
            s_FILTER_PIC_sql & _
            " ORDER BY el_name, ish_nom "
        db_CI_1.Parameters.Clear()
        ' OleDb binds parameters by position, not by name, so this single value fills the one "?"
        ' in s_FILTER_PIC_sql; the % on both sides makes a contains match, e.g. "ab" matches
        ' "Cabin".
        If s_FILTER_PIC_sql <> "" Then
            db_CI_1.Parameters.AddWithValue("@el_name", "%" & s_FILTER_PIC_str & "%")
        End If
        db_RI_1 = db_CI_1.ExecuteReader
        While db_RI_1.Read
            c_LV_FS.Items.Add(db_RI_1("el_name"))
            c_LV_FS.Items(c_LV_FS.Items.Count - 1).ImageIndex = 3
            ' Column order here must match the SubItems indexes read by LV_Disposith and
            ' Yes_files: ish_nom is 1, ish_files is 2, type code is 3.
            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add(db_RI_1("ish_nom"))
            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add(db_RI_1("ish_files"))
            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add("3")
        End While
        db_RI_1.Close()
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_LV_FS_Click(sender As Object, e As EventArgs) Handles c_LV_FS.Click
        ' A click only previews; opening a folder needs a double-click or Enter.
        Call LV_Disposith()
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub LV_Disposith()
        ' Image.FromFile keeps the file open until the image is disposed, so the old preview is
        ' released before another is loaded or none is shown.
        If IsNothing(c_Pic_.Image) = False Then
            c_Pic_.Image.Dispose()
            c_Pic_.Image = Nothing
        End If
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
        If c_LV_FS.Items.Count <> 0 Then
            Select Case ht_PUB_tmp("Reg_img")
                Case 1
                    ' Only type 3 rows are previewed; in mode 1 the file is the current folder
                    ' plus the row name, in mode 2 the picture folder plus ish_files.
                    If CInt(c_LV_FS.FocusedItem.SubItems(2).Text) = 3 Then
                        Call Show_PIC(s_Path_A & c_LV_FS.FocusedItem.SubItems(0).Text)
                    End If
                Case 2
                    If CInt(c_LV_FS.FocusedItem.SubItems(3).Text) = 3 Then
                        Call Show_PIC(s_DB_E_pic_path & c_LV_FS.FocusedItem.SubItems(2).Text)
                    End If
            End Select
        End If
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_LV_FS_DoubleClick(sender As Object, e As EventArgs) Handles c_LV_FS.DoubleClick
        ' Navigation exists only in browse mode; in mode 2 a double-click does nothing.
        If ht_PUB_tmp("Reg_img") = 1 Then
            Call LV_ENTER()
        End If
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_LV_FS_KeyUp(sender As Object, e As KeyEventArgs) Handles c_LV_FS.KeyUp
        ' Up and Down act on key release, after the focus has moved to the new row, so the preview
        ' follows it.
        Select Case e.KeyData
            Case Keys.Up
                Call LV_Disposith()
            Case Keys.Down
                Call LV_Disposith()
            Case Keys.Enter
                If ht_PUB_tmp("Reg_img") = 1 Then
                    Call LV_ENTER()
                End If
        End Select
    End Sub
    '************************************************************************************
    '*  
    '*  
    '************************************************************************************
    Private Sub LV_ENTER()
        If IsNothing(c_LV_FS.FocusedItem) = True Then
            Exit Sub
        End If
        ' Saved before s_Path_A changes, so LV_FS_Populate_R1 can return here if the new folder
        ' cannot be read.
        s_Path_Back = s_Path_A
        Select Case CInt(c_LV_FS.FocusedItem.SubItems(2).Text)
            Case 0                                                      ' --- диски --- 
                ' A drive row's text, e.g. "C:\", becomes the path directly.
                s_Path_A = c_LV_FS.FocusedItem.SubItems(0).Text
                LV_FS_Populate()
            Case 1
                ' A drive root such as "C:\" is 3 characters, so going up from it returns to the
                ' drive list.
                If Len(s_Path_A) < 4 Then                               ' --- элемент в папке типа C:\  --- 
                    s_Path_A = ""
                Else                                                    ' --- элемент в папке --- 
                    ' Drops the trailing separator, then takes the parent: "C:\Pics\Cats\" gives
                    ' "C:\Pics\Cats", whose parent "C:\Pics" gets a separator to become
                    ' "C:\Pics\"; "C:\Pics\" gives parent "C:\", kept as is.
                    s_Path_A = (IO.Directory.GetParent(Mid(s_Path_A, 1, Len(s_Path_A) - 1))).FullName
                    Dim s_CH As String
                    s_CH = Mid(s_Path_A, Len(s_Path_A), 1)
                    ' A parent that is a drive root, such as "C:\" (or "/" under Mono), already ends
                    ' with the separator and must not get a second one.
                    If s_CH = IO.Path.DirectorySeparatorChar Then
                    Else
                        s_Path_A = s_Path_A & IO.Path.DirectorySeparatorChar
                    End If
                End If
                LV_FS_Populate()
            Case 2                                                      ' --- папка --- 
                ' Appending the separator ("\" on Windows, "/" under Mono) keeps the rule that
                ' s_Path_A ends with a separator.
                s_Path_A = s_Path_A & c_LV_FS.FocusedItem.SubItems(0).Text & IO.Path.DirectorySeparatorChar
                LV_FS_Populate()
        End Select
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub Show_PIC(s_PF As String)
        If IO.File.Exists(s_PF) = True Then
            ' Backslashes become the platform separator, so stored Windows-style paths also open
            ' where the separator is "/"; on Windows this changes nothing.
            c_Pic_.Image = Drawing.Image.FromFile(s_PF.Replace("\"c, IO.Path.DirectorySeparatorChar))
        Else
            ' A missing file clears the preview rather than leaving the previous picture shown.
            If IsNothing(c_Pic_.Image) = False Then
                c_Pic_.Image.Dispose()
                c_Pic_.Image = Nothing
            End If
        End If
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_BT_ft_Click(sender As Object, e As EventArgs) Handles c_BT_ft.Click
        If b_FILTER_PIC_on = True Then
            b_FILTER_PIC_on = False
        Else
            b_FILTER_PIC_on = True
        End If
        ' pr_FILTER_SET can refuse the switch-on, so the list is refilled from whatever state it
        ' settles on.
        pr_FILTER_SET()
        LV_FS_Populate()
        If c_LV_FS.Items.Count > 0 Then
            ' Focusing row 0 gives LV_Disposith a FocusedItem, so the first result is previewed at
            ' once.
            c_LV_FS.Items(0).Focused = True
            c_LV_FS.Items(0).Selected = True
            c_LV_FS.Items(0).Focused = True
            c_LV_FS.EnsureVisible(0)
        End If
        Call LV_Disposith()
        c_LV_FS.Focus()
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub pr_FILTER_SET()
        ' 0 means filter off, 1 filter applied, 2 text too short and refused.
        Dim s_FILTER_STATE As Short
        If b_FILTER_PIC_on = True Then
            s_FILTER_PIC_str = Trim(c_tb_Elem1.Text)
            ' Trimmed text decides the state: "" gives 0 and clears the box, "a" gives 2, "  ab "
            ' becomes "ab" and gives 1.
            If Len(s_FILTER_PIC_str) = 0 Then
                c_tb_Elem1.Text = ""
                s_FILTER_STATE = 0
            ElseIf Len(s_FILTER_PIC_str) < 2 Then
                s_FILTER_STATE = 2
            Else
                s_FILTER_STATE = 1
            End If
        Else
            s_FILTER_STATE = 0
        End If
        '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
        Select Case s_FILTER_STATE
            Case 0
                c_BT_ft.Text = "Включить"
                c_tb_Elem1.BackColor = System.Drawing.Color.Honeydew
                c_tb_Elem1.ReadOnly = False
                s_FILTER_PIC_sql = ""
                b_FILTER_PIC_on = False
            Case 1
                c_BT_ft.Text = "Отключить"
                c_tb_Elem1.BackColor = System.Drawing.Color.PaleGreen
                ' The box is locked while the filter is on, so its text keeps matching the applied
                ' filter.
                c_tb_Elem1.ReadOnly = True
                b_FILTER_PIC_on = True
                s_FILTER_PIC_sql = " AND el_Name LIKE ?"
            Case Else
                c_BT_ft.Text = "Включить"
                ' The salmon colour marks the refused one-character text; the filter stays off
                ' until longer text is entered.
                c_tb_Elem1.BackColor = System.Drawing.Color.Salmon
                c_tb_Elem1.ReadOnly = False
                b_FILTER_PIC_on = False
                s_FILTER_PIC_sql = ""
        End Select
    End Sub
    '************************************************************************************
    '* кнопка выбрать 
    '* если success - изменения возвращаются в pic_edit
    '************************************************************************************
    Private Sub Yes_files()
        ' Without a focused row nothing happens and the form stays open.
        If IsNothing(c_LV_FS.FocusedItem) = True Then
        Else
            Select Case ht_PUB_tmp("Reg_img") 
                Case 1
                    ' Only image rows (type 3) can be chosen; drives, folders and the up row make
                    ' the call return with the form still open.
                    If c_LV_FS.FocusedItem.SubItems(2).Text = "3" Then
                        ' s_Path_A ends with the separator, so the caller can join F_path and
                        ' F_name directly.
                        ht_PUB_tmp("F_path") = s_Path_A
                        ht_PUB_tmp("F_name") = c_LV_FS.FocusedItem.SubItems(0).Text
                    Else
                        Exit Sub
                    End If
                Case 2
                    If c_LV_FS.FocusedItem.SubItems(3).Text = "3" Then
                        ht_PUB_tmp("F_path") = s_DB_E_pic_path
                        ht_PUB_tmp("F_name") = c_LV_FS.FocusedItem.SubItems(2).Text
                    Else
                        Exit Sub
                    End If
            End Select
            If IsNothing(c_Pic_.Image) = False Then
                c_Pic_.Image.Dispose()
                c_Pic_.Image = Nothing
            End If
            ' The preview was disposed above, so closing leaves no open handle on the chosen file.
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_bt_Y_Click(sender As Object, e As EventArgs) Handles c_bt_Y.Click
        Call Yes_files()
    End Sub
    '************************************************************************************
    '* 
    '* 
    '************************************************************************************
    Private Sub c_bt_N_Click(sender As Object, e As EventArgs) Handles c_bt_N.Click
        ' Cancel clears s_PUB_1_tmp and s_PUB_2_tmp; F_path and F_name keep the "" set in Load.
        s_PUB_1_tmp = ""
        s_PUB_2_tmp = ""
        If IsNothing(c_Pic_.Image) = False Then
            c_Pic_.Image.Dispose()
            c_Pic_.Image = Nothing
        End If
        Me.Close()
        Me.Dispose()
    End Sub
End Class
