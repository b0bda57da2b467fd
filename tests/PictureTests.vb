Imports System.Reflection
Imports Kurkulator

''' <summary>
''' What the picture and file tests share: a main window on a category with two elements and a detail,
''' pictures made on disk, the picker and the program's private handlers.
''' </summary>
Friend Module Pics
  ''' <summary>
  ''' Fresh databases with category "Схемы", elements EL1 (1, with detail D1 = 1) and EL2 (2); the main
  ''' window opened anew on them (as at the next start), the category chosen and EL1 selected.
  ''' </summary>
  Public Function MainOnEL1() As frm1
    App.Start()
    Sql("INSERT INTO Tree (Tr_in, Tr_name, Tr_in_parent, Tr_level) VALUES (1, 'Схемы', 0, 1)")
    Sql("INSERT INTO Element (El_in, El_name, El_kat, El_count) VALUES (1, 'EL1', 1, 1)")
    Sql("INSERT INTO Element (El_in, El_name, El_kat, El_count) VALUES (2, 'EL2', 1, 0)")
    Sql("INSERT INTO Detal (det_in, det_el_in, det_name2, det_count, det_tr2_in) VALUES (1, 1, 'D1', 1, 1)")
    Dim o_Main As frm1 = App.Restart()
    o_Main.c_tv_1.SelectedNode = o_Main.c_tv_1.Nodes(0)
    SelectElement(o_Main, "EL1")
    Return o_Main
  End Function

  Public Sub SelectElement(ByVal o_Main As frm1, ByVal s_Name As String)
    Dim o_It As ListViewItem = o_Main.c_LV_elem.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = s_Name)
    o_It.Focused = True
    o_It.Selected = True
  End Sub

  ''' <summary>A folder of its own under the temp folder, with a small PNG and JPG in it.</summary>
  Public Function PictureFolder() As String
    Dim s_Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "kurk_pics")
    IO.Directory.CreateDirectory(s_Dir)
    Using o_Bmp As New Drawing.Bitmap(8, 6)
      o_Bmp.SetPixel(1, 1, Drawing.Color.Red)
      o_Bmp.Save(IO.Path.Combine(s_Dir, "a.png"), Drawing.Imaging.ImageFormat.Png)
      o_Bmp.Save(IO.Path.Combine(s_Dir, "b.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
    End Using
    Return s_Dir
  End Function

  ''' <summary>Focuses the picker's row with this text and double-clicks it (or, b_Open False, clicks it).</summary>
  Public Sub Row(ByVal f As frm_OPEN_IMG, ByVal s_Text As String, Optional ByVal b_Open As Boolean = True)
    Dim o_It As ListViewItem = f.c_LV_FS.Items.Cast(Of ListViewItem).First(Function(i) i.Text = s_Text)
    o_It.Focused = True
    o_It.Selected = True
    App.Raise(f, If(b_Open, "c_LV_FS_DoubleClick", "c_LV_FS_Click"))
  End Sub

  ''' <summary>An answer for frm_OPEN_IMG mode 1: from the drive list down to s_File's folder, then picks it.</summary>
  Public Function PickFromDisk(ByVal s_File As String) As Action(Of Form)
    Return App.Dialog(Of frm_OPEN_IMG)(
      Sub(f)
        Row(f, IO.Directory.GetLogicalDrives()(0))
        For Each s_Part As String In IO.Path.GetDirectoryName(s_File).Split({IO.Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
          Row(f, s_Part)
        Next
        Row(f, IO.Path.GetFileName(s_File), False)
        Assert.NotNull(f.c_Pic_.Image)
        f.c_bt_Y.PerformClick()
      End Sub)
  End Function
End Module

Public Class PictureTests
  <Fact>
  Public Sub Element_pictures_add_reuse_caption_view_delete()
    Dim s_Dir As String = PictureFolder()
    Dim o_Main As frm1 = MainOnEL1()
    o_Main.c_TP_EL.SelectedTab = o_Main.t_TPE_2
    o_Main.c_bt_SH2.PerformClick()
    App.Answering(Sub() o_Main.c_bt_SH_add.PerformClick(), PickFromDisk(IO.Path.Combine(s_Dir, "b.jpg")))
    Dim s_File As String = Sql("SELECT ish_files FROM Element_SH WHERE ish_el_in = 1 AND ish_nom = 2")
    Assert.True(IO.File.Exists(App.Folder & "Database/db_FILES/ELEMENT_SH/" & s_File))
    Assert.NotNull(o_Main.c_Pic_SH.Image)

    ' caption: double-click the box, type, Enter
    App.Raise(o_Main, "c_txt_SH_note_DoubleClick")
    o_Main.c_txt_SH_note.Text = "вид сверху"
    App.Raise(o_Main, "c_txt_SH_note_KeyDown", New KeyEventArgs(Keys.Enter))
    Assert.Equal("вид сверху", Sql("SELECT ish_note FROM Element_SH WHERE ish_el_in = 1 AND ish_nom = 2"))

    ' the viewer shows it with its caption, also when opened again
    For i = 1 To 2
      App.Answering(Sub() App.Raise(o_Main, "c_Pic_SH_DoubleClick"), App.Dialog(Of frm_PIC_SHOW1)(
        Sub(f)
          Assert.NotNull(f.c_pb_Pic.Image)
          Assert.Equal("вид сверху", f.c_lb_PS_Note.Text)
          f.Close()
        End Sub))
    Next

    ' EL2 reuses EL1's picture (mode 2 lists the other elements' pictures)
    SelectElement(o_Main, "EL2")
    o_Main.c_bt_SH1.PerformClick()
    App.Answering(Sub() o_Main.c_bt_SH_sel.PerformClick(), App.Dialog(Of frm_OPEN_IMG)(
      Sub(f)
        Assert.Equal({"EL1"}, f.c_LV_FS.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Row(f, "EL1", False)
        Assert.NotNull(f.c_Pic_.Image)
        f.c_bt_Y.PerformClick()
      End Sub))
    Assert.Equal(s_File, Sql("SELECT ish_files FROM Element_SH WHERE ish_el_in = 2 AND ish_nom = 1"))
    Assert.NotNull(o_Main.c_Pic_SH.Image)

    ' delete it from EL1; EL2 keeps the file
    SelectElement(o_Main, "EL1")
    o_Main.c_bt_SH2.PerformClick()
    App.Answering(Sub() o_Main.c_bt_SH_del.PerformClick(), App.Yes)
    Assert.Equal(0L, CLng(Sql("SELECT Count(*) FROM Element_SH WHERE ish_el_in = 1")))
    Assert.Null(o_Main.c_Pic_SH.Image)
    Assert.True(IO.File.Exists(App.Folder & "Database/db_FILES/ELEMENT_SH/" & s_File))

    ' the same picture added to EL1 again cannot be copied over the file EL2 uses, and leaves no row
    App.Answering(Sub() o_Main.c_bt_SH_add.PerformClick(), PickFromDisk(IO.Path.Combine(s_Dir, "b.jpg")))
    Assert.Contains("ERR-100", App.Messages(0))
    Assert.Equal(0L, CLng(Sql("SELECT Count(*) FROM Element_SH WHERE ish_el_in = 1")))
  End Sub

  <Fact>
  Public Sub Picker_goes_from_root_down_to_a_folder_and_back_up()
    Dim s_Dir As String = PictureFolder()
    IO.File.WriteAllText(IO.Path.Combine(s_Dir, "notes.txt"), "x")
    Dim o_Main As frm1 = MainOnEL1()
    o_Main.c_TP_EL.SelectedTab = o_Main.t_TPE_2
    o_Main.c_bt_SH1.PerformClick()
    App.Answering(Sub() o_Main.c_bt_SH_add.PerformClick(), App.Dialog(Of frm_OPEN_IMG)(
      Sub(f)
        Dim Names As Func(Of String()) = Function() f.c_LV_FS.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
        Assert.Equal(IO.Directory.GetLogicalDrives(), Names())
        Row(f, IO.Directory.GetLogicalDrives()(0))
        Assert.Contains("tmp", Names())
        Row(f, "tmp")
        Row(f, IO.Path.GetFileName(s_Dir))
        ' the folder lists the way back and its pictures only
        Assert.Equal({"...", "a.png", "b.jpg"}, Names().OrderBy(Function(s) s, StringComparer.Ordinal))
        Row(f, "...")
        Assert.Contains(IO.Path.GetFileName(s_Dir), Names())
        Row(f, "...")
        Assert.Contains("tmp", Names())
        Row(f, "...")
        Assert.Equal(IO.Directory.GetLogicalDrives(), Names())
        f.c_bt_N.PerformClick()
      End Sub))
    Assert.Equal(0L, CLng(Sql("SELECT Count(*) FROM Element_SH")))
  End Sub

  <Fact>
  Public Sub Detail_photos_add_caption_view_delete()
    Dim s_Dir As String = PictureFolder()
    Dim o_Main As frm1 = MainOnEL1()
    o_Main.c_LV_det.Items(0).Focused = True
    o_Main.c_LV_det.Items(0).Selected = True
    o_Main.c_TP_DET.SelectedTab = o_Main.t_TPD_4
    o_Main.c_bt_DF3.PerformClick()
    App.Answering(Sub() o_Main.c_bt_DF_add.PerformClick(), PickFromDisk(IO.Path.Combine(s_Dir, "a.png")))
    Dim s_File As String = Sql("SELECT dsh_files FROM Detal_SH WHERE dsh_det_in = 1 AND dsh_nom = 3")
    Assert.True(IO.File.Exists(App.Folder & "Database/db_FILES/DETAL_SH/" & s_File))
    Assert.NotNull(o_Main.c_Pic_DF.Image)

    App.Raise(o_Main, "c_txt_DF_note_DoubleClick")
    o_Main.c_txt_DF_note.Text = "корпус"
    App.Raise(o_Main, "c_txt_DF_note_KeyDown", New KeyEventArgs(Keys.Enter))
    Assert.Equal("корпус", Sql("SELECT dsh_note FROM Detal_SH WHERE dsh_det_in = 1"))

    App.Answering(Sub() App.Raise(o_Main, "c_Pic_DF_DoubleClick"), App.Dialog(Of frm_PIC_SHOW1)(
      Sub(f)
        Assert.NotNull(f.c_pb_Pic.Image)
        Assert.Equal(s_File, f.c_lb_PS_Files.Text)
        f.Close()
      End Sub))

    o_Main.c_bt_DF3.PerformClick()
    App.Answering(Sub() o_Main.c_bt_DF_del.PerformClick(), App.Yes)
    Assert.Equal(0L, CLng(Sql("SELECT Count(*) FROM Detal_SH")))
    Assert.False(IO.File.Exists(App.Folder & "Database/db_FILES/DETAL_SH/" & s_File))
  End Sub

  <Fact>
  Public Sub Enclosure_pictures_attach_show_on_detail_and_remove()
    Dim s_Dir As String = PictureFolder()
    Dim o_Main As frm1 = MainOnEL1()
    Dim Pick As Action(Of frm_SPR_korpus_2) = Sub(f)
                                                f.c_LV_KORP.Items(0).Focused = True
                                                App.Raise(f, "c_LV_KORP_Click")
                                              End Sub
    ' The book's own dialogs (picker, confirmation) open from its buttons and take the next answers.
    Dim ar_Seen As New Collections.Generic.List(Of Object)
    App.Answering(Sub() o_Main.menu_2_1.PerformClick(), App.Dialog(Of frm_SPR_korpus_2)(
      Sub(f)
                             f.c_bt_KRP_new.PerformClick()
                             f.c_tb_Name_1.Text = "TO-92"
                             f.c_bt_SK_sel.PerformClick()
                             f.c_bt_KRP_new.PerformClick()
                             f.c_tb_Name_1.Text = "ZIP-8"
                             f.c_bt_SK_sel.PerformClick()
                             Pick(f)
                             f.c_bt_KrpEdit.PerformClick()
                             f.c_bt_NewPic_0.PerformClick()
                             f.c_bt_NewPic_1.PerformClick()
                             f.c_bt_SK_sel.PerformClick()
                             ar_Seen.AddRange({f.c_Pic_s.Image IsNot Nothing, f.c_Lb_FNs.Text, f.c_Lb_FNb.Text})
                             f.c_bt_SK_exit.PerformClick()
                           End Sub),
      PickFromDisk(IO.Path.Combine(s_Dir, "a.png")), PickFromDisk(IO.Path.Combine(s_Dir, "b.jpg")))
    Assert.Equal({True, "k_1_K0.png", "k_1_K1.jpg"}, ar_Seen)
    Assert.True(IO.File.Exists(App.Folder & "Database/Korpus/Korp_img/k_1_K0.png"))
    Assert.True(IO.File.Exists(App.Folder & "Database/Korpus/Korp_img/k_1_K1.jpg"))

    ' the detail takes the enclosure (SK_Reg 1), shows its picture, and the viewer shows both
    o_Main.c_TP_DET.SelectedTab = o_Main.t_TPD_2
    Dim Take As Action(Of Integer) = Sub(i) App.Answering(Sub() o_Main.c_bt_KRP_sel.PerformClick(), App.Dialog(Of frm_SPR_korpus_2)(
      Sub(f)
        f.c_LV_KORP.Items(i).Focused = True
        App.Raise(f, "c_LV_KORP_Click")
        f.c_bt_SK_sel.PerformClick()
      End Sub))
    Take(0)
    Assert.Equal("TO-92", Sql("SELECT det_krp FROM Detal WHERE det_in = 1"))
    Assert.NotNull(o_Main.c_pb_KRP.Image)
    App.Answering(Sub() App.Raise(o_Main, "c_pb_KRP_DoubleClick"), App.Dialog(Of frm_PIC_SHOW1)(
      Sub(f)
        Assert.NotNull(f.c_pb_Pic.Image)
        Assert.True(f.c_bt_PIC2.Visible)
        f.c_bt_PIC2.PerformClick()
        Assert.Equal("k_1_K1.jpg", f.c_lb_PS_Files.Text)
        f.Close()
      End Sub))
    ' an enclosure with no picture shows none, not the one before
    Take(1)
    Assert.Null(o_Main.c_pb_KRP.Image)
    Take(0)

    ' remove the small picture again: the file goes with it, and the detail shows none
    App.Answering(Sub() o_Main.menu_2_1.PerformClick(), App.Dialog(Of frm_SPR_korpus_2)(
      Sub(f)
                             Pick(f)
                             f.c_bt_KrpEdit.PerformClick()
                             f.c_bt_DelPic_0.PerformClick()
                             f.c_bt_SK_sel.PerformClick()
                             f.c_bt_SK_exit.PerformClick()
                           End Sub), App.Yes)
    Assert.False(IO.File.Exists(App.Folder & "Database/Korpus/Korp_img/k_1_K0.png"))
    Assert.Null(o_Main.c_pb_KRP.Image)
  End Sub
End Class
