' Stand-in for the Jet OLE DB provider's System.Data.OleDb.OleDbCommand and its Parameters.
' The SQL goes to SQLite with what Jet SQL has and SQLite lacks made plain ("DELETE * FROM");
' "?" parameters are bound by position, whatever name they were given, as OLE DB does.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

  Public Class OleDbCommand
    Implements IDisposable

    Public Property CommandText As String = ""
    Public Property Connection As OleDbConnection
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal s_SQL As String, ByVal o_Connect As OleDbConnection)
      CommandText = s_SQL
      Connection = o_Connect
    End Sub

    Private Function Make() As SqliteCommand
      If Connection Is Nothing OrElse Connection.o_Sqlite Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
      Dim o_Cmd As New SqliteCommand(Text.RegularExpressions.Regex.Replace(CommandText, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", Text.RegularExpressions.RegexOptions.IgnoreCase), Connection.o_Sqlite)
      For Each o_Val As Object In Parameters.ar_Values
        ' A Single goes in by its decimal digits (12.3, not 12.300000190734863), as Jet's currency keeps it.
        If TypeOf o_Val Is Single Then o_Val = CDbl(CDec(o_Val))
        o_Cmd.Parameters.Add(New SqliteParameter With {.Value = If(o_Val, DBNull.Value)})
      Next
      Return o_Cmd
    End Function

    Public Function ExecuteNonQuery() As Integer
      Using o_Cmd As SqliteCommand = Make()
        Try
          Return o_Cmd.ExecuteNonQuery()
        Catch ex As SqliteException
          Throw New OleDbException(ex.Message, ex)
        End Try
      End Using
    End Function

    ''' <summary>The rows are read at once, so that several readers and updates may share one connection.</summary>
    Public Function ExecuteReader() As OleDbDataReader
      Using o_Cmd As SqliteCommand = Make()
        Try
          Using o_Rd As SqliteDataReader = o_Cmd.ExecuteReader()
            Return New OleDbDataReader(o_Rd)
          End Using
        Catch ex As SqliteException
          Throw New OleDbException(ex.Message, ex)
        End Try
      End Using
    End Function

    ''' <summary>Nothing when there is no row, DBNull when the first column of the first row is NULL.</summary>
    Public Function ExecuteScalar() As Object
      Dim o_Rd As OleDbDataReader = ExecuteReader()
      If Not o_Rd.Read() Then Return Nothing
      Return o_Rd.Item(0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
  End Class

  Public Class OleDbParameterCollection
    Friend ReadOnly ar_Values As New Collections.Generic.List(Of Object)

    Public Sub AddWithValue(ByVal s_Name As String, ByVal o_Value As Object)
      ar_Values.Add(o_Value)
    End Sub

    Public Sub Clear()
      ar_Values.Clear()
    End Sub
  End Class

  ''' <summary>Rows already read from SQLite; columns are found by name whatever their case.</summary>
  Public Class OleDbDataReader
    Implements IDisposable

    Private ReadOnly ar_Names As New Collections.Generic.List(Of String)
    Private ReadOnly ar_Rows As New Collections.Generic.List(Of Object())
    Private i_Row As Integer = -1

    Friend Sub New(ByVal o_Rd As SqliteDataReader)
      For i As Integer = 0 To o_Rd.FieldCount - 1
        ar_Names.Add(o_Rd.GetName(i))
      Next
      While o_Rd.Read()
        Dim ar_Val(o_Rd.FieldCount - 1) As Object
        o_Rd.GetValues(ar_Val)
        ar_Rows.Add(ar_Val)
      End While
    End Sub

    Public Function Read() As Boolean
      i_Row += 1
      Return i_Row < ar_Rows.Count
    End Function

    Public ReadOnly Property HasRows As Boolean
      Get
        Return ar_Rows.Count > 0
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal s_Name As String) As Object
      Get
        Dim i_Col As Integer = ar_Names.FindIndex(Function(s) String.Equals(s, s_Name, StringComparison.OrdinalIgnoreCase))
        If i_Col < 0 Then Throw New IndexOutOfRangeException(s_Name)
        Return Item(i_Col)
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal i_Col As Integer) As Object
      Get
        Return ar_Rows(i_Row)(i_Col)
      End Get
    End Property

    Public Sub Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
  End Class

End Namespace
