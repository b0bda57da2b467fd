Imports Kurkulator

''' <summary>
''' Starts the program the way a user does, on fresh copies of the shipped databases, and answers the
''' modal windows (message boxes and the program's own dialogs) that a click opens.
''' </summary>
Friend Module App
  Public ReadOnly Messages As New Collections.Generic.List(Of String)
  Private ReadOnly ar_Answers As New Collections.Generic.Queue(Of Action(Of Form))
  Private ReadOnly ar_Seen As New Collections.Generic.HashSet(Of Form)
  Private WithEvents o_Timer As New Timer With {.Interval = 30}

  Public ReadOnly Property Folder As String
    Get
      Return Application.StartupPath & IO.Path.DirectorySeparatorChar
    End Get
  End Property

  ''' <summary>The two databases made anew from the schema that ships beside Kurkulator.exe.</summary>
  Public Sub FreshDatabases()
    o_DB_Connect.Close()
    o_KRP_Connect.Close()
    For Each s_Dir As String In {"Database/db_FILES/ELEMENT_SH", "Database/db_FILES/ELEMENT_FILES", "Database/db_FILES/DETAL_SH", "Database/Korpus/Korp_img"}
      If IO.Directory.Exists(Folder & s_Dir) Then IO.Directory.Delete(Folder & s_Dir, True)
      IO.Directory.CreateDirectory(Folder & s_Dir)
    Next
    MakeDatabase(Folder & "Database/Katalog_1.mdb", Folder & "Database/Katalog_1.sql")
    MakeDatabase(Folder & "Database/Korpus/Korpus.mdb", Folder & "Database/Korpus.sql")
  End Sub

  Private Sub MakeDatabase(ByVal s_File As String, ByVal s_Schema As String)
    IO.File.Delete(s_File)
    Dim o_Info As New ProcessStartInfo("sqlite3", """" & s_File & """") With {.RedirectStandardInput = True, .UseShellExecute = False}
    Using o_Proc As Process = Process.Start(o_Info)
      Dim ar_Bytes() As Byte = IO.File.ReadAllBytes(s_Schema)
      o_Proc.StandardInput.BaseStream.Write(ar_Bytes, 0, ar_Bytes.Length)
      o_Proc.StandardInput.Close()
      o_Proc.WaitForExit()
    End Using
  End Sub

  ''' <summary>The main window, new, shown on fresh databases.</summary>
  Public Function Start() As frm1
    Kurkulator.My.MyProject.Forms.frm1 = Nothing
    FreshDatabases()
    Return Restart()
  End Function

  ''' <summary>The main window closed and started again on the same databases.</summary>
  Public Function Restart() As frm1
    ' A new run of the program has none of its forms made yet.
    For Each o_Prop As Reflection.PropertyInfo In GetType(Kurkulator.My.MyProject.MyForms).GetProperties()
      If GetType(Form).IsAssignableFrom(o_Prop.PropertyType) Then o_Prop.SetValue(Kurkulator.My.MyProject.Forms, Nothing)
    Next
    o_DB_Connect.Close()
    o_KRP_Connect.Close()
    ' A new run of the program starts with no marker settings read and nothing handed between forms.
    ht_MR.Clear()
    ht_PUB_tmp.Clear()
    ht_PUB_EX.Clear()
    Dim o_Main As frm1 = Kurkulator.My.MyProject.Forms.frm1
    o_Main.Show()
    Application.DoEvents()
    Return o_Main
  End Function

  ''' <summary>One value read, or the rows changed, by SQL run through the program's own command.</summary>
  Public Function Sql(ByVal s_Sql As String, ByVal ParamArray ar_Values() As Object) As Object
    Dim o_Cmd As Object = db_M1_command
    o_Cmd.Parameters.Clear()
    o_Cmd.CommandText = s_Sql
    For Each o_Value As Object In ar_Values
      o_Cmd.Parameters.AddWithValue("?", o_Value)
    Next
    Try
      If s_Sql.StartsWith("SELECT") Then Return o_Cmd.ExecuteScalar()
      Return o_Cmd.ExecuteNonQuery()
    Finally
      o_Cmd.Parameters.Clear()
    End Try
  End Function

  ''' <summary>
  ''' Runs act. Each modal window it opens goes, in turn, to the next of answers, which runs once the
  ''' window is up, so that the windows an answer opens are answered too, also by a call of Answering
  ''' inside the answer; a window with no answer left is closed. A failed check inside an answer closes
  ''' its window and fails the test. The text of each message box is kept in Messages.
  ''' </summary>
  Public Sub Answering(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
    Dim ar_Outer() As Action(Of Form) = ar_Answers.ToArray
    If i_Depth = 0 Then
      Messages.Clear()
      ar_Seen.Clear()
      o_Failure = Nothing
    End If
    ' A dialog the program closes is only hidden, and may be shown again.
    ar_Seen.RemoveWhere(Function(f) Not f.Visible)
    ar_Answers.Clear()
    For Each o_Answer As Action(Of Form) In answers
      ar_Answers.Enqueue(o_Answer)
    Next
    i_Depth += 1
    o_Timer.Start()
    Try
      act()
    Finally
      i_Depth -= 1
      If i_Depth = 0 Then o_Timer.Stop()
    End Try
    Dim i_Left As Integer = ar_Answers.Count
    ar_Answers.Clear()
    For Each o_Answer As Action(Of Form) In ar_Outer
      ar_Answers.Enqueue(o_Answer)
    Next
    If i_Depth = 0 AndAlso o_Failure IsNot Nothing Then Throw New Exception("In a dialog: " & o_Failure.Message, o_Failure)
    Assert.True(i_Left = 0, i_Left & " window(s) expected did not open; messages: " & String.Join(" | ", Messages))
  End Sub

  ''' <summary>Runs a form's private event handler, for events with no click path (double-click, keys, a list's click).</summary>
  Public Sub Raise(ByVal o_Form As Object, ByVal s_Handler As String, Optional ByVal e As EventArgs = Nothing)
    o_Form.GetType.GetMethod(s_Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o_Form, {o_Form, e})
  End Sub

  ''' <summary>Types a value into a box of a dialog and leaves it, as a user does.</summary>
  Public Sub TypeInto(ByVal o_Box As TextBox, ByVal s_Text As String, ByVal o_Next As Control)
    o_Box.Focus()
    o_Box.Text = s_Text
    o_Next.Focus()
  End Sub

  Public ReadOnly Yes As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
  Public ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK

  ''' <summary>An answer that hands the dialog, as its own type, to act.</summary>
  Public Function Dialog(Of T As Form)(ByVal act As Action(Of T)) As Action(Of Form)
    Return Sub(f) act(DirectCast(f, T))
  End Function

  Private o_Failure As Exception
  Private i_Depth As Integer

  Private Sub o_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles o_Timer.Tick
    ' A dialog the program closes is only hidden, and may be shown again.
    ar_Seen.RemoveWhere(Function(f) Not f.Visible)
    For Each o_Form As Form In Application.OpenForms.Cast(Of Form).ToList
      If o_Form.Modal AndAlso o_Form.Visible AndAlso ar_Seen.Add(o_Form) Then
        Dim o_Text As Reflection.FieldInfo = o_Form.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If o_Text IsNot Nothing Then Messages.Add(CStr(o_Text.GetValue(o_Form)))
        If ar_Answers.Count = 0 Then
          o_Form.DialogResult = DialogResult.Cancel
        Else
          Dim o_Answer As Action(Of Form) = ar_Answers.Dequeue()
          o_Form.BeginInvoke(Sub()
                               Try
                                 o_Answer(o_Form)
                               Catch ex As Exception
                                 If o_Failure Is Nothing Then o_Failure = ex
                                 o_Form.DialogResult = DialogResult.Cancel
                               End Try
                             End Sub)
        End If
        Exit For
      End If
    Next
  End Sub
End Module
