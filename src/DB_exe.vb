' Keeps a plain-text log of database work. DBpr__LOG_FILE_open rotates the log when it grows past
' 1,000,000 bytes and writes a session header. DB__LOG_FILE_WriteText builds one entry from a
' selector code and appends it. Three module fields are shared state: i_OPER_UROVEN sets the
' indentation, s_LOG_DOP1 holds a note for the next entry only, and ht_PUB_EX supplies the error
' text.
Imports System.Data.OleDb

Partial Module DB_exe

    Private EX_Reader_1 As OleDbDataReader
    Private EX_Reader_2 As OleDbDataReader
    Private EX_Reader_INSP As OleDbDataReader
    Private EX_SQLtxt As String
    ''' <summary>
    ''' Nesting depth for log indentation. A negative value is reset to 0 before use, and each level
    ''' adds one more ".  " to the line prefix.
    ''' </summary>
    Public i_OPER_UROVEN As Integer
    Private s_INSP_T1 As String
    Private i_Rec_cnt As String
    Private i_new_IN As Integer
    ''' <summary>
    ''' One-shot note that selectors 6 and 7 put in parentheses. Every write call clears it, so it
    ''' applies to the next entry only.
    ''' </summary>
    Private s_LOG_DOP1 As String
    Private b_EX_sav As Boolean
    Private s_TR1_Name As String
    Private s_TR2_Name As String
    Private s_EL_Name As String
    Private s_DET_Name2 As String
    Private s_DET_NameF As String
    Public EX_command_1 As New OleDbCommand
    Public EX_command_2 As New OleDbCommand
    Public EX_command_INSP As New OleDbCommand
    ''' <summary>
    ''' Selector 8 reads its error text from the "ERR_COMENT" key of this table.
    ''' </summary>
    Public ht_PUB_EX As New Hashtable

    ' --- LOG работы с БД
    Public Sub DBpr__LOG_FILE_open()

        Dim FL As Long

        ' Only one backup is kept. The old backup is deleted first because File.Move throws when
        ' the target already exists.
        If IO.File.Exists(s_PRG_path & "DB_Log.log") Then
            FL = FileLen(s_PRG_path & "DB_Log.log")
            If FL > 1000000 Then
                If IO.File.Exists(s_PRG_path & "DB_Log_0.log") Then IO.File.Delete(s_PRG_path & "DB_Log_0.log")
                IO.File.Move(s_PRG_path & "DB_Log.log", s_PRG_path & "DB_Log_0.log")
            End If
        End If

        ' Selector 20 writes its text as is, so the header is a blank line, a timestamped start
        ' marker and another blank line.
        Call DB__LOG_FILE_WriteText(20, " ", "", "")
        Call DB__LOG_FILE_WriteText(0, " PROGRAMM RUN .", "", "")
        Call DB__LOG_FILE_WriteText(20, " ", "", "")

    End Sub
    Public Sub DB__LOG_FILE_WriteText(ByVal i_SEL As Integer, ByVal s_WT1 As String, s_WT2 As String, s_WT3 As String)

        ' Все работы с файлом текстовым Логом БД
        'Открыли, дописали в конец и закрыли.
        ' ht_PUB_EX = hash для доп. информации

        Dim s_STR_1 As String = ""
        Dim s_Time As String
        Dim s_Str_DOP1 As String = ".  "

        ' The prefix always starts with one ".  ", so level 0 gives ".  " and level 2 gives ".  .
        ' .  ".
        If i_OPER_UROVEN < 0 Then i_OPER_UROVEN = 0
        For i = 1 To i_OPER_UROVEN
            s_Str_DOP1 = s_Str_DOP1 & ".  "
        Next

        ' A code not listed here leaves s_STR_1 empty, and nothing is written.
        Select Case i_SEL
            Case 0
                ' Начало нового сеанса
                s_Time = Format(Now, "yyyy.MM.dd") & " - " & Format(Now, "Long Time")
                s_STR_1 = s_Time & " - " & s_WT1
            Case 1
                ' Время сейчас
                s_Time = Format(Now, "Long Time")
                s_STR_1 = s_Str_DOP1 & "** " & s_Time & " - " & s_WT1
            Case 2
                ' Комментарий только
                s_STR_1 = s_Str_DOP1 & "  - " & s_WT1
            Case 3
                ' Комментарий + таблица
                If s_WT3 = "" Then
                    s_STR_1 = s_Str_DOP1 & "  - TABLE : " & s_WT1 & ". " & s_WT2
                Else
                    s_STR_1 = s_Str_DOP1 & "  - TABLE : " & s_WT1 & ". " & s_WT2 & " -" & s_WT3 & " rec."
                End If
            Case 4
                ' Комментарий + объект
                If s_WT3 = "" Then
                    s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " : {" & s_WT2 & "}"
                Else
                    s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " : {" & s_WT2 & "} (" & s_WT3 & ") "
                End If
            Case 5
                ' Комментарий + переменная
                If s_WT3 = "" Then
                    s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "}"
                Else
                    s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_WT3 & ") "
                End If

            ' Both values are trimmed before they are compared, so " 5" and "5" count as equal. At
            ' level 0, WriteText(6, "X", "5", "3") writes ".    - X = {5} \ OLD: {3}". When the
            ' values are equal, only the new value is written.
            Case 6
                s_WT2 = Trim(s_WT2)
                s_WT3 = Trim(s_WT3)
                'Log + old значение переменной
                If s_WT2 = s_WT3 Then
                    ' Старое и новое значение одинаковое
                    If s_LOG_DOP1 = "" Then
                        s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} "
                    Else
                        s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_LOG_DOP1 & ") "
                    End If
                Else ' Если значение не одинаковое
                    If s_LOG_DOP1 = "" Then
                        If s_WT3 = "" Then
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} \ OLD:"
                        Else
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} \ OLD: {" & s_WT3 & "}"
                        End If
                    Else
                        If s_WT3 = "" Then
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_LOG_DOP1 & ") \ OLD:"
                        Else
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_LOG_DOP1 & ") \ OLD: {" & s_WT3 & "}"
                        End If
                    End If

                End If
                s_LOG_DOP1 = ""
            ' Uses the same format as selector 6, but when the trimmed values are equal, s_STR_1
            ' stays empty and no line is written.
            Case 7
                ' Не Log. old записываем только если старое значение отличается от нового
                s_WT2 = Trim(s_WT2)
                s_WT3 = Trim(s_WT3)
                If s_WT2 = s_WT3 Then
                    ' Старое и новое значение одинаковое
                    s_STR_1 = ""
                Else ' Если значение не одинаковое
                    If s_LOG_DOP1 = "" Then
                        If s_WT3 = "" Then
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} \ OLD: "
                        Else
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} \ OLD: {" & s_WT3 & "}"
                        End If
                    Else
                        If s_WT3 = "" Then
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_LOG_DOP1 & ") \ OLD: "
                        Else
                            s_STR_1 = s_Str_DOP1 & "  - " & s_WT1 & " = {" & s_WT2 & "} (" & s_LOG_DOP1 & ") \ OLD: {" & s_WT3 & "}"
                        End If
                    End If

                End If
                s_LOG_DOP1 = ""
            ' One call writes two lines: the error text and then a separator, both at the current
            ' indentation.
            Case 8
                ' Ошибка + ht_PUB_EX(ERR_COMENT)
                s_STR_1 = s_Str_DOP1 & "  - Error : " & ht_PUB_EX("ERR_COMENT") & vbNewLine & s_Str_DOP1 & "|= == == == == == =="
            Case 9
                ' = == == == == == ==
                s_STR_1 = s_Str_DOP1 & "|= == == == == == =="
            Case 10
                s_STR_1 = s_Str_DOP1 & "   - - - -"
            Case 20
                'просто строка
                s_STR_1 = s_WT1
        End Select

        ' Each call opens the file in append mode as UTF-8 and closes it again through Using. The
        ' file is created if it is missing.
        If s_STR_1 <> "" Then
            Using outputFile As New IO.StreamWriter(s_PRG_path & "DB_Log.log", True, System.Text.Encoding.UTF8)
                outputFile.WriteLine(s_STR_1)
            End Using
        End If

        ' Clearing the note here covers every selector, so a note set before any other kind of
        ' call is dropped unused.
        s_LOG_DOP1 = ""

    End Sub

End Module
