' Stand-in for the Jet OLE DB provider's System.Data.OleDb.OleDbConnection (Mono has no Jet provider).
' The file named by "Data Source" in the connection string is opened as an SQLite database through
' Mono.Data.Sqlite, with Jet's case-insensitive text compare, LIKE and Now() registered on it.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

  Public Class OleDbConnection
    Implements IDisposable

    Private s_File As String
    Friend o_Sqlite As SqliteConnection

    Shared Sub New()
      SqliteFunction.RegisterFunction(GetType(JetNoCase))
      SqliteFunction.RegisterFunction(GetType(JetLike))
      SqliteFunction.RegisterFunction(GetType(JetNow))
    End Sub

    Public Sub New()
    End Sub

    Public Sub New(ByVal s_Connect As String)
      For Each s_Part As String In s_Connect.Split(";"c)
        Dim i_Eq As Integer = s_Part.IndexOf("="c)
        If i_Eq > 0 AndAlso String.Equals(s_Part.Substring(0, i_Eq).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then
          s_File = s_Part.Substring(i_Eq + 1).Trim.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End If
      Next
    End Sub

    Public ReadOnly Property State As ConnectionState
      Get
        If o_Sqlite Is Nothing Then Return ConnectionState.Closed
        Return o_Sqlite.State
      End Get
    End Property

    Public Sub Open()
      ' Jet refuses a file that is not there; SQLite would make an empty one.
      If s_File = "" OrElse Not IO.File.Exists(s_File) Then Throw New OleDbException("Could not find file '" & s_File & "'.")
      o_Sqlite = New SqliteConnection("Data Source=" & s_File)
      o_Sqlite.Open()
    End Sub

    Public Sub Close()
      If o_Sqlite IsNot Nothing Then o_Sqlite.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Close()
    End Sub
  End Class

  ''' <summary>Jet compares text ignoring case in every alphabet; SQLite's own NOCASE folds A-Z only.</summary>
  <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
  Friend Class JetNoCase
    Inherits SqliteFunction
    Public Overrides Function Compare(ByVal s1 As String, ByVal s2 As String) As Integer
      Return String.Compare(s1, s2, StringComparison.CurrentCultureIgnoreCase)
    End Function
  End Class

  ''' <summary>LIKE as OLE DB's ANSI mode has it: % and _ wildcards, case ignored in every alphabet.</summary>
  <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)>
  Friend Class JetLike
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
      If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
      Dim s_Rx As String = "^" & Text.RegularExpressions.Regex.Escape(CStr(args(0))).Replace("%", ".*").Replace("_", ".") & "$"
      Return Text.RegularExpressions.Regex.IsMatch(CStr(args(1)), s_Rx, Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
    End Function
  End Class

  <SqliteFunction(Name:="Now", Arguments:=0, FuncType:=FunctionType.Scalar)>
  Friend Class JetNow
    Inherits SqliteFunction
    Public Overrides Function Invoke(ByVal args() As Object) As Object
      Return DateTime.Now
    End Function
  End Class

  Public Class OleDbException
    Inherits Exception
    Public Sub New(ByVal s_Message As String, Optional ByVal ex_Inner As Exception = Nothing)
      MyBase.New(s_Message, ex_Inner)
    End Sub
  End Class

End Namespace
