Imports Kurkulator

Public Class FileTests
  ''' <summary>
  ''' Runs act with a stand-in xdg-open first on PATH that only notes what it was given (so no viewer
  ''' starts); gives those arguments.
  ''' </summary>
  Private Shared Function Opened(ByVal act As Action) As String()
    Dim s_Bin As String = IO.Path.Combine(IO.Path.GetTempPath(), "kurk_bin")
    Dim s_Log As String = IO.Path.Combine(s_Bin, "opened.txt")
    IO.Directory.CreateDirectory(s_Bin)
    IO.File.Delete(s_Log)
    IO.File.WriteAllText(IO.Path.Combine(s_Bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & s_Log & "'" & vbLf)
    Process.Start("chmod", "+x " & IO.Path.Combine(s_Bin, "xdg-open")).WaitForExit()
    Dim s_Path As String = Environment.GetEnvironmentVariable("PATH")
    Environment.SetEnvironmentVariable("PATH", s_Bin & ":" & s_Path)
    Try
      act()
    Finally
      Environment.SetEnvironmentVariable("PATH", s_Path)
    End Try
    For i As Integer = 1 To 50
      If IO.File.Exists(s_Log) Then Exit For
      Threading.Thread.Sleep(100)
    Next
    Threading.Thread.Sleep(100)
    Return If(IO.File.Exists(s_Log), IO.File.ReadAllLines(s_Log), New String() {})
  End Function

  ''' <summary>Clicks the file row of this type (F file, W link).</summary>
  Private Shared Sub Focus(ByVal o_Main As frm1, ByVal s_Type As String)
    Dim o_It As ListViewItem = o_Main.c_LV_el_files.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = s_Type)
    o_It.Focused = True
    o_It.Selected = True
    Raise(o_Main, "c_LV_el_files_Click1")
  End Sub

  <Fact>
  Public Sub Element_files_add_link_note_open_delete()
    Dim s_Doc As String = IO.Path.Combine(PictureFolder(), "data sheet.pdf")
    IO.File.WriteAllText(s_Doc, "%PDF-1.4")
    Dim o_Main As frm1 = MainOnEL1()
    o_Main.c_TP_EL.SelectedTab = o_Main.t_TPE_4

    ' a file from disk, handed on as pr_FIL_ADD hands on the one chosen in the system's open dialog (whose
    ' folder view Mono fills in its own time), is copied into ELEMENT_FILES
    ht_PUB_EX.Clear()
    ht_PUB_EX("EL_IN") = 1
    ht_PUB_EX("A_FILE_PATH") = FileIO.FileSystem.GetFileInfo(s_Doc).DirectoryName & "\"
    ht_PUB_EX("A_FILE_NAME") = FileIO.FileSystem.GetFileInfo(s_Doc).Name
    Assert.True(DBpr__FILE_EL_ADD(0), CStr(ht_PUB_EX("ERR_COMENT")))
    Dim s_File As String = Sql("SELECT ef_file FROM Element_files WHERE ef_el_in = 1 AND ef_type = 'F'")
    Assert.Equal("EL1_E1.pdf", s_File)
    Assert.Equal("%PDF-1.4", IO.File.ReadAllText(App.Folder & "Database/db_FILES/ELEMENT_FILES/" & s_File))

    ' a link with its comment
    App.Answering(Sub() o_Main.c_bt_el_WWW_add.PerformClick(), App.Dialog(Of frm_WWW_edit)(
      Sub(f)
        f.c_tb_URL.Text = "https://example.com/ds?a=1#p2"
        f.c_tb_URL_coment.Text = "сайт"
        f.c_b_Y.PerformClick()
      End Sub))
    Assert.Equal({"F", "W"}, o_Main.c_LV_el_files.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).OrderBy(Function(s) s))

    ' a note on the file: double-click the box, type, Enter
    Focus(o_Main, "F")
    Raise(o_Main, "c_tb_FileNote_DoubleClick")
    o_Main.c_tb_FileNote.Text = "даташит"
    Raise(o_Main, "c_tb_FileNote_KeyDown", New KeyEventArgs(Keys.Enter))
    Assert.Equal("даташит", Sql("SELECT ef_note FROM Element_files WHERE ef_type = 'F'"))

    ' opening: the file goes to xdg-open as a path that exists, the link as it is
    Dim ar_Args() As String = Opened(Sub() Raise(o_Main, "c_LV_el_files_DoubleClick1"))
    Assert.Single(ar_Args)
    Assert.True(IO.File.Exists(ar_Args(0)), ar_Args(0))
    Assert.DoesNotContain("\", ar_Args(0))
    Focus(o_Main, "W")
    Assert.Equal({"https://example.com/ds?a=1#p2"}, Opened(Sub() Raise(o_Main, "c_LV_el_files_DoubleClick1")))

    ' EL2 links EL1's file (frm_FILES_SEL lists other elements' files)
    SelectElement(o_Main, "EL2")
    App.Answering(Sub() o_Main.c_bt_el_file_sel.PerformClick(), App.Dialog(Of frm_FILES_SEL)(
      Sub(f)
        Assert.Equal(1, f.c_LV_FS.Items.Count)
        f.c_LV_FS.Items(0).Focused = True
        f.c_bt_Y.PerformClick()
      End Sub))
    Assert.Equal(s_File, Sql("SELECT ef_file FROM Element_files WHERE ef_el_in = 2"))

    ' EL2 lets go of it: the row goes, the file stays for EL1
    Focus(o_Main, "F")
    App.Answering(Sub() o_Main.c_bt_el_File_del.PerformClick(), App.Yes)
    Assert.Equal(0, o_Main.c_LV_el_files.Items.Count)
    Assert.Equal(0L, CLng(Sql("SELECT Count(*) FROM Element_files WHERE ef_el_in = 2")))
    Assert.True(IO.File.Exists(App.Folder & "Database/db_FILES/ELEMENT_FILES/" & s_File))

    ' EL1 lets go of its link; "-" again, with no row chosen in the refilled list, asks nothing
    SelectElement(o_Main, "EL1")
    Focus(o_Main, "W")
    App.Answering(Sub() o_Main.c_bt_el_File_del.PerformClick(), App.Yes)
    App.Answering(Sub() o_Main.c_bt_el_File_del.PerformClick())
    Assert.Empty(App.Messages)
    Assert.Equal("F", Sql("SELECT group_concat(ef_type) FROM Element_files WHERE ef_el_in = 1"))

    ' an element name with "/" and ":" gives a file name with "_" in their place
    Sql("UPDATE Element SET el_name = 'R 1/4:W' WHERE el_in = 2")
    ht_PUB_EX.Clear()
    ht_PUB_EX("EL_IN") = 2
    ht_PUB_EX("A_FILE_PATH") = FileIO.FileSystem.GetFileInfo(s_Doc).DirectoryName & "\"
    ht_PUB_EX("A_FILE_NAME") = FileIO.FileSystem.GetFileInfo(s_Doc).Name
    Assert.True(DBpr__FILE_EL_ADD(0), CStr(ht_PUB_EX("ERR_COMENT")))
    s_File = Sql("SELECT ef_file FROM Element_files WHERE ef_el_in = 2")
    Assert.StartsWith("R 1_4_W_E", s_File)
    Assert.True(IO.File.Exists(App.Folder & "Database/db_FILES/ELEMENT_FILES/" & s_File))
  End Sub

  <Fact>
  Public Sub Help_opens_the_shipped_pdf_or_says_it_is_missing()
    Dim o_Main As frm1 = App.Start()
    Dim ar_Args() As String = Opened(Sub() App.Answering(Sub() o_Main.Menu_3_1.PerformClick()))
    Assert.Single(ar_Args)
    Assert.True(IO.File.Exists(ar_Args(0)), ar_Args(0))
    Assert.EndsWith("Help/Help1.pdf", ar_Args(0))
    Assert.True(App.Messages.Count = 0, String.Join(" | ", App.Messages))

    Dim s_Help As String = App.Folder & "Help/Help1.pdf"
    IO.File.Move(s_Help, s_Help & ".away")
    Try
      App.Answering(Sub() o_Main.Menu_3_1.PerformClick(), App.Ok)
      Assert.StartsWith("Не найден файл: ", Assert.Single(App.Messages))
    Finally
      IO.File.Move(s_Help & ".away", s_Help)
    End Try
  End Sub
End Class
