Imports Kurkulator

''' <summary>
''' Elements: add / edit (job 6), delete (7), descriptions (8), markers (9), properties (11), and the
''' checks of frm_ELEM_edit and frm_SV_VAL_edit that refuse input.
''' </summary>
Public Class ElementTests

  ''' <summary>One value read from Katalog_1 through the program's own shared command.</summary>
  Private Shared Function Scalar(ByVal s_Sql As String) As Object
    Dim o_Com As Object = DB_exe.EX_command_1
    o_Com.Parameters.Clear()
    o_Com.CommandText = s_Sql
    Return o_Com.ExecuteScalar()
  End Function

  ''' <summary>Runs a private handler of a form that has no click path (double-click, mouse click).</summary>
  Private Shared Sub Raise(ByVal o_Form As Form, ByVal s_Handler As String, ByVal e As EventArgs)
    o_Form.GetType.GetMethod(s_Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o_Form, {Nothing, e})
  End Sub

  ''' <summary>
  ''' The program's dialogs are default instances that stay alive after they close; the answering
  ''' helper takes each window once, so each action gets new ones.
  ''' </summary>
  Private Shared Sub Answer(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
    With Kurkulator.My.MyProject.Forms
      .frm_ELEM_edit = Nothing
      .frm_NOTE_edit = Nothing
      .frm_Spr_uk = Nothing
      .frm_SPR_Svoistva = Nothing
      .frm_SV_VAL_edit = Nothing
      .frm_TV_Edit = Nothing
      .frm_DETAL_edit = Nothing
    End With
    App.Answering(act, answers)
  End Sub

  Private Shared ReadOnly e_Mouse As New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)

  ''' <summary>A category made through the tree's context menu, as a user makes the first one.</summary>
  Private Shared Sub NewCategory(ByVal o_Main As frm1, ByVal s_Name As String)
    o_Main.c_tv_1.Focus()
    Answer(Sub() o_Main.KM_TR_new.PerformClick(),
                  App.Dialog(Of frm_TV_Edit)(Sub(f)
                                               f.c_tb_node.Text = s_Name
                                               f.c_bt_ESave.PerformClick()
                                             End Sub))
  End Sub

  ''' <summary>The element dialog filled as a user does: type, leave the box, save.</summary>
  Private Shared Function Fill(ByVal s_Name As String, ByVal s_Note As String) As Action(Of Form)
    Return App.Dialog(Of frm_ELEM_edit)(Sub(f)
                                          f.c_tb_E_name.Focus()
                                          f.c_tb_E_name.Text = s_Name
                                          f.c_tb_E_note.Focus()
                                          f.c_tb_E_note.Text = s_Note
                                          f.c_bt_ESave.Focus()
                                          f.c_bt_ESave.PerformClick()
                                        End Sub)
  End Function

  Private Shared Function StartWithElement(ByVal s_Name As String) As frm1
    Dim o_Main As frm1 = App.Start()
    NewCategory(o_Main, "Resistors")
    Answer(Sub() o_Main.c_Bt_El_add.PerformClick(), Fill(s_Name, "metal film"))
    Return o_Main
  End Function

  <Fact>
  Public Sub Element_is_added_and_then_edited()
    Dim o_Main As frm1 = StartWithElement("  R1 10k  ")
    Assert.Equal("R1 10k", Scalar("SELECT El_name FROM Element"))
    Assert.Equal("metal film", Scalar("SELECT El_note FROM Element"))
    Assert.Equal("R1 10k", o_Main.c_LV_elem.Items(0).SubItems(1).Text)
    Assert.Equal("Resistors", o_Main.c_LV_el_sved.Items(1).SubItems(2).Text)

    ' Double-click on the row opens the same dialog on the stored element.
    Dim s_Shown As String = Nothing
    Answer(Sub() Raise(o_Main, "c_LV_elem_DoubleClick", EventArgs.Empty),
                  Sub(f)
                    s_Shown = DirectCast(f, frm_ELEM_edit).c_tb_E_name.Text
                    Fill("R1 4.7k", "carbon")(f)
                  End Sub)
    Assert.Equal("R1 10k", s_Shown)
    Assert.Equal(1, CInt(Scalar("SELECT Count(*) FROM Element")))
    Assert.Equal("R1 4.7k", Scalar("SELECT El_name FROM Element"))
    Assert.Equal("carbon", Scalar("SELECT El_note FROM Element"))
    Assert.Equal("R1 4.7k", o_Main.c_LV_elem.Items(0).SubItems(1).Text)
    Assert.Equal("carbon", o_Main.c_LV_el_sved.Items(3).SubItems(2).Text)
  End Sub

End Class
