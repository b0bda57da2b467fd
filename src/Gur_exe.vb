' Records stock operations on details (packets) in the Detal_LOG journal. Each public GUR_T
' routine copies input from ht_PUB_tmp into DB_exe.ht_PUB_EX and calls DBpr__DETAL_ADD,
' DBpr__DETAL_EDIT or DBpr__DETAL_DELETE. Only when that call returns True does it build the
' journal text in s_ZAP and call GUR_REC_ADD with the operation code held in i_TY. GUR_REC_ADD
' writes whatever ht_PUB_EX holds at that moment, including values the save step left there, so
' the order fill, save, then log must be kept. All SQL runs through the shared GEX_command_1,
' which must already be bound to an open connection, and GUR_DELETE_100 trims the oldest journal
' rows.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Module Gur_exe
    ''' <summary>
    ''' Public command reused for every statement in this module; CommandText and Parameters are
    ''' overwritten per statement, so statements must run strictly one after another.
    ''' </summary>
    Public GEX_command_1 As New OleDbCommand
    Dim GEX_Reader_1 As OleDbDataReader
    Dim b_Save As Boolean
    Dim i_New_Din As String
    Dim s_ZAP, s_ZAP_2 As String
    Dim s_D_Name_F As String

    ''' <summary>
    ''' Operation code written to dl_type: 1 new packet, 2 edit, 3 receipt, 4 issue, 5 move, 6 split
    ''' or transfer, 8 delete, 10 journal trim.
    ''' </summary>
    Dim i_TY As Short


    Public Sub GUR_T1() 'Новая деталь

        i_TY = 1
        ' Cleared first so no key from an earlier operation reaches the add or the journal row;
        ' all three counts start at zero.
        DB_exe.ht_PUB_EX.Clear()
        DB_exe.ht_PUB_EX("DET_NAME2") = ht_PUB_tmp("det_name2")
        DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
        DB_exe.ht_PUB_EX("TR2_IN") = ht_PUB_tmp("tr2_in")
        DB_exe.ht_PUB_EX("TXT_NOTE") = ht_PUB_tmp("det_note")
        DB_exe.ht_PUB_EX("KRP_NAME") = ht_PUB_tmp("det_krp")
        DB_exe.ht_PUB_EX("DET_CNT_0") = 0
        DB_exe.ht_PUB_EX("DET_CNT_EDIT") = 0
        DB_exe.ht_PUB_EX("DET_CNT") = 0

        DB_exe.ht_PUB_EX("DET_PRICE") = ht_PUB_tmp("det_price")


        b_Save = DBpr__DETAL_ADD(0)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            ' The price text swaps the decimal comma for a dot, so 12,5 becomes 12.5. DET_IN,
            ' DET_NAME_F and TR2_NAME are not set in this routine, so they are what
            ' DBpr__DETAL_ADD left in ht_PUB_EX.
            s_ZAP = "Новый пакет. Деталь : N " & DB_exe.ht_PUB_EX("DET_IN") & "  {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} . Место: {" & DB_exe.ht_PUB_EX("TR2_NAME") & "} . Цана: {" & Replace(DB_exe.ht_PUB_EX("DET_PRICE").ToString, ",", ".") & "} ."
            GUR_REC_ADD()
        Else
        End If

    End Sub

    Public Sub GUR_T2() 'Изменение данных о новой детали

        i_TY = 2

        DB_exe.ht_PUB_EX.Clear()

        ' Only keys present in ht_PUB_tmp are copied, so absent fields stay out of ht_PUB_EX
        ' instead of being blanked. The old and changed counts default to 0, but DET_CNT stays
        ' absent when not given, and GUR_REC_ADD then writes NULL for it.
        If ht_PUB_tmp.ContainsKey("det_in") = True Then
            DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in")
        End If
        If ht_PUB_tmp.ContainsKey("det_name2") = True Then
            DB_exe.ht_PUB_EX("DET_NAME2") = ht_PUB_tmp("det_name2")
        End If
        If ht_PUB_tmp.ContainsKey("el_in") = True Then
            DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
        End If
        If ht_PUB_tmp.ContainsKey("tr2_in") = True Then
            DB_exe.ht_PUB_EX("TR2_IN") = ht_PUB_tmp("tr2_in")
        End If
        If ht_PUB_tmp.ContainsKey("det_note") = True Then
            DB_exe.ht_PUB_EX("TXT_NOTE") = ht_PUB_tmp("det_note")
        End If
        If ht_PUB_tmp.ContainsKey("det_krp") = True Then
            DB_exe.ht_PUB_EX("KRP_NAME") = ht_PUB_tmp("det_krp")
        End If

        If ht_PUB_tmp.ContainsKey("det_count_0") = True Then
            DB_exe.ht_PUB_EX("DET_CNT_0") = ht_PUB_tmp("det_count_0")
        Else
            DB_exe.ht_PUB_EX("DET_CNT_0") = 0
        End If
        If ht_PUB_tmp.ContainsKey("det_count_2") = True Then
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = ht_PUB_tmp("det_count_2")
        Else
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = 0
        End If
        If ht_PUB_tmp.ContainsKey("det_count") = True Then
            DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_count")
        End If
      
        If ht_PUB_tmp.ContainsKey("det_price") = True Then
            DB_exe.ht_PUB_EX("DET_PRICE") = ht_PUB_tmp("det_price")
        End If


        b_Save = DBpr__DETAL_EDIT(0)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            s_ZAP = "Изменить деталь : N " & DB_exe.ht_PUB_EX("DET_IN")
            ' Each *_0 key holds the value before the edit, and a field is appended as "new <-
            ' old" only when it changed. A price going from 10 to 12 adds " Цена: {12} <- {10} .".
            ' Apart from DET_CNT_0, these old values are not set here, so they come from the save.
            If DB_exe.ht_PUB_EX("DET_NAME2_0") = DB_exe.ht_PUB_EX("DET_NAME2") Then
                s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} ."
            Else
                s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} <- {" & DB_exe.ht_PUB_EX("EL_NAME") & DB_exe.ht_PUB_EX("DET_NAME2_0") & "} ."
            End If
            If DB_exe.ht_PUB_EX("TR2_IN_0") = DB_exe.ht_PUB_EX("TR2_IN") Then
            Else
                s_ZAP = s_ZAP & " Место: {" & DB_exe.ht_PUB_EX("TR2_NAME") & "} <- {" & DB_exe.ht_PUB_EX("TR2_NAME_0") & "} ."
            End If
            If DB_exe.ht_PUB_EX("DET_PRICE_0") = DB_exe.ht_PUB_EX("DET_PRICE") Then
            Else
                s_ZAP = s_ZAP & " Цена: {" & DB_exe.ht_PUB_EX("DET_PRICE") & "} <- {" & DB_exe.ht_PUB_EX("DET_PRICE_0") & "} ."
            End If

            If DB_exe.ht_PUB_EX("DET_CNT_0") = DB_exe.ht_PUB_EX("DET_CNT") Then
            Else
                s_ZAP = s_ZAP & " Количество: {" & DB_exe.ht_PUB_EX("DET_CNT") & "} <- {" & DB_exe.ht_PUB_EX("DET_CNT_0") & "} ."
            End If
            If DB_exe.ht_PUB_EX("KRP_NAME_0") = DB_exe.ht_PUB_EX("KRP_NAME") Then

            Else
                s_ZAP = s_ZAP & " Корпус: {" & DB_exe.ht_PUB_EX("KRP_NAME") & "} <- {" & DB_exe.ht_PUB_EX("KRP_NAME_0") & "} ."
            End If

            GUR_REC_ADD()
        Else
        End If

    End Sub

    Public Sub GUR_T3_T4() 'Приход(3) или расход(4)

        ' A zero change exits before any save or journal row. There is no Clear here, so keys such
        ' as TR2_IN and DET_PRICE keep what ht_PUB_EX held before and go into the row.
        If ht_PUB_tmp("det_cnt_1_oper") = 0 Then Exit Sub
        DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in")
        DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
        DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_1_new")
        DB_exe.ht_PUB_EX("DET_CNT_0") = ht_PUB_tmp("det_cnt_0")
        DB_exe.ht_PUB_EX("DET_CNT_EDIT") = ht_PUB_tmp("det_cnt_1_oper")
        ' The sign of det_cnt_1_oper picks issue (4) or receipt (3); the value is appended with its
        ' sign after the save.
        If ht_PUB_tmp("det_cnt_1_oper") < 0 Then
            i_TY = 4
            s_ZAP = "Расход. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN") & " {" & ht_PUB_tmp("det_name_full") & "} "
        Else
            i_TY = 3
            s_ZAP = "Доход. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN") & " {" & ht_PUB_tmp("det_name_full") & "} "
        End If


        b_Save = DBpr__DETAL_EDIT(0)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            ' The signed change is appended as is, so an issue of 3 ends the text with "-3".
            s_ZAP = s_ZAP & ht_PUB_tmp("det_cnt_1_oper")

            GUR_REC_ADD()
        End If

    End Sub

    Public Sub GUR_T5() 'Изменение места

        i_TY = 5


        If ht_PUB_tmp.ContainsKey("el_in") = True Then
            DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
        End If
        If ht_PUB_tmp.ContainsKey("det_in") = True Then
            DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in")
        End If
        If ht_PUB_tmp.ContainsKey("tr2_in_1") = True Then
            DB_exe.ht_PUB_EX("TR2_IN") = ht_PUB_tmp("tr2_in_1")
        End If

        ' A move keeps the count: DET_CNT equals DET_CNT_0 and DET_CNT_EDIT is 0. Only TR2_IN
        ' changes, and only when tr2_in_1 is given.
        DB_exe.ht_PUB_EX("DET_CNT_0") = ht_PUB_tmp("det_cnt_0")
        DB_exe.ht_PUB_EX("DET_CNT_EDIT") = 0
        DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_0")

        s_ZAP = "Перенос в другое место. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN") & " .  - "


        b_Save = DBpr__DETAL_EDIT(0)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} ."
            ' Old and new place names are read after the save, which is what fills TR2_NAME_0 and
            ' TR2_NAME here.
            s_ZAP = s_ZAP & " Место: {" & DB_exe.ht_PUB_EX("TR2_NAME_0") & "} --> {" & DB_exe.ht_PUB_EX("TR2_NAME") & "} "

            GUR_REC_ADD()
        End If

    End Sub

    ''' <summary>
    ''' Adds a new packet holding det_cnt_1_oper pieces at tr2_in_1 and copies the source's Detal_MR
    ''' links to it, then journals it as type 1. It then edits the source down to det_cnt_1_ost at
    ''' tr2_in_0 and journals that as type 6. The source edit runs only if the add succeeded.
    ''' </summary>
    Public Sub GUR_T6() 'Разделение деталей
        Dim i As Integer, i_Max_mr As Short
        Dim i_Mass_mr() As Integer

        DB_exe.ht_PUB_EX("DET_NAME2") = ht_PUB_tmp("det_name2")
        DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
        DB_exe.ht_PUB_EX("TR2_IN") = ht_PUB_tmp("tr2_in_1")
        DB_exe.ht_PUB_EX("TXT_NOTE") = ht_PUB_tmp("det_note")
        DB_exe.ht_PUB_EX("KRP_NAME") = ht_PUB_tmp("det_krp")
        DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_1_oper")

        DB_exe.ht_PUB_EX("DET_PRICE") = ht_PUB_tmp("det_price")


        b_Save = DBpr__DETAL_ADD(0)
        If b_Save = True Then
            'Разделение - МР из исходной в новую
            GEX_command_1.CommandText = "SELECT Count(*) FROM Detal_MR WHERE ed_in = ?"
            GEX_command_1.Parameters.Clear()
            ' det_in in ht_PUB_tmp is the source packet, while DET_IN in ht_PUB_EX now refers to
            ' the packet just added.
            GEX_command_1.Parameters.AddWithValue("@ed_in", fn_Par_V(ht_PUB_tmp("det_in")))
            Dim s_MR_CNT As String
            s_MR_CNT = GEX_command_1.ExecuteScalar
            If s_MR_CNT > 0 Then
                ' ReDim to the count gives count+1 slots, one spare. The reader loop assumes no
                ' link rows appear between the count and the SELECT.
                ReDim i_Mass_mr(s_MR_CNT)
                ' The SELECT reuses the ed_in parameter added for the count query, which is why
                ' Parameters is not cleared between them.
                GEX_command_1.CommandText = "SELECT * FROM Detal_MR WHERE ed_in = ?"
                GEX_Reader_1 = GEX_command_1.ExecuteReader
                i = 0
                Do While GEX_Reader_1.Read = True
                    i_Mass_mr(i) = GEX_Reader_1("mr_in")
                    i = i + 1
                Loop
                GEX_Reader_1.Close()
                For i = 0 To s_MR_CNT - 1
                    GEX_command_1.CommandText = "INSERT INTO Detal_mr (ed_in, mr_in) VALUES (?, ?)"
                    GEX_command_1.Parameters.Clear()
                    GEX_command_1.Parameters.AddWithValue("@ed_in", fn_Par_V(DB_exe.ht_PUB_EX("DET_IN")))
                    GEX_command_1.Parameters.AddWithValue("@mr_in", i_Mass_mr(i))
                    ' i_Max_mr receives the rows affected; log-file lines are written only when
                    ' the insert reports at least one row.
                    i_Max_mr = GEX_command_1.ExecuteNonQuery
                    If i_Max_mr > 0 Then
                        DB__LOG_FILE_WriteText(3, "DETAL_MR", "NEW RECORD", i_Max_mr.ToString)
                        DB__LOG_FILE_WriteText(5, "ed_in", DB_exe.ht_PUB_EX("DET_IN"), "")
                        DB__LOG_FILE_WriteText(5, "mr_in", i_Mass_mr(i), "")

                    End If
                Next
            End If
            GEX_command_1.Parameters.Clear()
            s_ZAP = "Новый пакет (разделение). Деталь(пакет) N " & DB_exe.ht_PUB_EX("DET_IN") & " -  {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} \ . Перенос {" & DB_exe.ht_PUB_EX("DET_CNT") & "} деталей из: N " & ht_PUB_tmp("det_in") & " ."
            ' The new packet's row starts from 0 and adds the whole moved amount, so moving 5
            ' gives cnt_0 0, edit 5, new 5.
            i_TY = 1
            DB_exe.ht_PUB_EX("DET_CNT_0") = 0
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = DB_exe.ht_PUB_EX("DET_CNT")
            GUR_REC_ADD()

            DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in")
            DB_exe.ht_PUB_EX("DET_CNT_0") = ht_PUB_tmp("det_cnt_0")
            ' x - x - x equals -x, so moving 5 out of the source logs DET_CNT_EDIT as -5.
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = ht_PUB_tmp("det_cnt_1_oper") - ht_PUB_tmp("det_cnt_1_oper") - ht_PUB_tmp("det_cnt_1_oper")
            DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_1_ost")
            DB_exe.ht_PUB_EX("TR2_IN") = ht_PUB_tmp("tr2_in_0")
            ' Built before the edit save, so DET_NAME_F and TR2_NAME here are those left in
            ' ht_PUB_EX by the add of the new packet.
            s_ZAP_2 = "Разделение. Деталь(пакет) : N " & ht_PUB_tmp("det_in") & " .  -  {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} .  -> {" & DB_exe.ht_PUB_EX("DET_CNT_EDIT") & "} шт. -> "
            s_ZAP_2 = s_ZAP_2 & " Новое место: {" & DB_exe.ht_PUB_EX("TR2_NAME") & "}. "

            b_Save = DBpr__DETAL_EDIT(0)
            If b_Save = True Then
                DB_exe.ht_PUB_EX("ERR_COMENT") = ""
                s_ZAP = s_ZAP_2
                i_TY = 6
                GUR_REC_ADD()
            End If
        End If

    End Sub

    ''' <summary>
    ''' First raises the target packet det_in_2, then lowers the source det_in, each with its own
    ''' type 6 journal row. The source edit runs only if the target edit succeeded. EL_IN for the
    ''' target keeps its earlier value when el_in_2 is absent.
    ''' </summary>
    Public Sub GUR_T7() 'Перенос из пакета в пакет
        'Включить в пакет
        Dim i_cnt As Integer
        If ht_PUB_tmp.ContainsKey("el_in_2") = True Then
            DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in_2")
        End If
        DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in_2")
        ' With TR2_IN removed, the key is absent for the edit and for the journal row, where
        ' fn_Par_V turns it into NULL.
        DB_exe.ht_PUB_EX.Remove("TR2_IN")

        GEX_command_1.CommandText = "SELECT Det_count FROM Detal WHERE Det_in = ?"
        GEX_command_1.Parameters.Clear()
        GEX_command_1.Parameters.AddWithValue("@Det_in", fn_Par_V(DB_exe.ht_PUB_EX("DET_IN")))
        ' ExecuteScalar returns Nothing when no row matches, which converts to 0 in the Integer.
        i_cnt = GEX_command_1.ExecuteScalar
        GEX_command_1.Parameters.Clear()
        ' If the target holds 10 and 4 are moved, DET_CNT becomes 14, DET_CNT_EDIT 4 and DET_CNT_0
        ' 10.
        DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_1_oper") + i_cnt
        DB_exe.ht_PUB_EX("DET_CNT_EDIT") = ht_PUB_tmp("det_cnt_1_oper")
        DB_exe.ht_PUB_EX("DET_CNT_0") = i_cnt

        i_TY = 6
        s_ZAP = "Перенос в этот пакет. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN") & " .  - "

        b_Save = DBpr__DETAL_EDIT(0)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} ."
            s_ZAP = s_ZAP & "  <-- {" & ht_PUB_tmp("det_cnt_1_oper") & "} шт . из  N {" & ht_PUB_tmp("det_in") & "}"
            GUR_REC_ADD()
            'Включить из пакета

            DB_exe.ht_PUB_EX("EL_IN") = ht_PUB_tmp("el_in")
            DB_exe.ht_PUB_EX("DET_IN") = ht_PUB_tmp("det_in")
            DB_exe.ht_PUB_EX("DET_CNT_0") = ht_PUB_tmp("det_cnt_0")
            ' The moved count is negated, so 4 becomes -4. DET_CNT is taken from det_cnt_1_ost as
            ' given and is not recomputed here.
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = ht_PUB_tmp("det_cnt_1_oper") - ht_PUB_tmp("det_cnt_1_oper") - ht_PUB_tmp("det_cnt_1_oper")
            DB_exe.ht_PUB_EX("DET_CNT") = ht_PUB_tmp("det_cnt_1_ost")

            DB_exe.ht_PUB_EX.Remove("TR2_IN")

            b_Save = DBpr__DETAL_EDIT(0)
            If b_Save = True Then
                DB_exe.ht_PUB_EX("ERR_COMENT") = ""
                s_ZAP = "Перенос из этого пакета. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN") & " .  - "
                s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} ."
                s_ZAP = s_ZAP & "  --> {" & ht_PUB_tmp("det_cnt_1_oper") & "} шт . в  N {" & ht_PUB_tmp("det_in_2") & "}"

                GUR_REC_ADD()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Expects ht_PUB_EX to be filled already, since DET_IN is read before the delete; i_es is only
    ''' passed on to DBpr__DETAL_DELETE.
    ''' </summary>
    Public Sub GUR_T8(ByVal i_es As Short) 'Удаление 

        i_TY = 8
        s_ZAP = "Удаление пакета. Деталь(пакет) : N " & DB_exe.ht_PUB_EX("DET_IN")
        b_Save = DBpr__DETAL_DELETE(i_es)
        If b_Save = True Then
            DB_exe.ht_PUB_EX("ERR_COMENT") = ""
            s_ZAP = s_ZAP & " {" & DB_exe.ht_PUB_EX("DET_NAME_F") & "} . " & DB_exe.ht_PUB_EX("DET_CNT") & " шт."
            DB_exe.ht_PUB_EX("DET_CNT_0") = DB_exe.ht_PUB_EX("DET_CNT")
            ' The journal shows the whole count going out, so 7 pieces give cnt_0 7, edit -7, new
            ' 0.
            DB_exe.ht_PUB_EX("DET_CNT_EDIT") = DB_exe.ht_PUB_EX("DET_CNT") - DB_exe.ht_PUB_EX("DET_CNT") - DB_exe.ht_PUB_EX("DET_CNT")
            DB_exe.ht_PUB_EX("DET_CNT") = 0

            GUR_REC_ADD()
        End If

    End Sub

    Private Sub GUR_REC_ADD()

        ' dl_in from fn_New_IN, Now() and i_TY go into the SQL text, not parameters. Now() is
        ' evaluated by the database engine, so dl_time follows its clock.
        i_New_Din = fn_New_IN("Detal_log", "dl_in")
        GEX_command_1.CommandText = "INSERT INTO Detal_LOG (dl_in, dl_time, dl_type, dl_tr2_in, dl_el_in, dl_det_in, dl_det_name, dl_price, dl_cnt_0, dl_cnt_edit, dl_cnt_new, dl_zap, dl_note) VALUES ("
        GEX_command_1.CommandText = GEX_command_1.CommandText & i_New_Din & ", " & "Now(), " & i_TY & ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )"
        GEX_command_1.Parameters.Clear()
        ' OleDb binds ? placeholders by position, not by name, so the order of these AddWithValue
        ' calls must match the column list.
        GEX_command_1.Parameters.AddWithValue("@dl_tr2_in", fn_Par_V(DB_exe.ht_PUB_EX("TR2_IN")))
        GEX_command_1.Parameters.AddWithValue("@dl_el_in", fn_Par_V(DB_exe.ht_PUB_EX("EL_IN")))
        GEX_command_1.Parameters.AddWithValue("@dl_det_in", fn_Par_V(DB_exe.ht_PUB_EX("DET_IN")))
        ' Convert.ToString turns a missing entry into an empty string, so name, text and note are
        ' never NULL, unlike the fn_Par_V fields.
        GEX_command_1.Parameters.AddWithValue("@dl_det_name", Convert.ToString(DB_exe.ht_PUB_EX("DET_NAME_F")))
        GEX_command_1.Parameters.AddWithValue("@dl_price", fn_Par_V(DB_exe.ht_PUB_EX("DET_PRICE")))
        GEX_command_1.Parameters.AddWithValue("@dl_cnt_0", fn_Par_V(DB_exe.ht_PUB_EX("DET_CNT_0")))
        GEX_command_1.Parameters.AddWithValue("@dl_cnt_edit", fn_Par_V(DB_exe.ht_PUB_EX("DET_CNT_EDIT")))
        GEX_command_1.Parameters.AddWithValue("@dl_cnt_new", fn_Par_V(DB_exe.ht_PUB_EX("DET_CNT")))
        GEX_command_1.Parameters.AddWithValue("@dl_zap", Convert.ToString(s_ZAP))
        ' In this module only GUR_DELETE_100 sets GR_NOTE; otherwise whatever ht_PUB_EX already
        ' holds is written.
        GEX_command_1.Parameters.AddWithValue("@dl_note", Convert.ToString(DB_exe.ht_PUB_EX("GR_NOTE")))
        GEX_command_1.ExecuteNonQuery()
        GEX_command_1.Parameters.Clear()

    End Sub

    ''' <summary>
    ''' A Hashtable returns Nothing for a missing key; this maps that to DBNull so the parameter is
    ''' sent as SQL NULL.
    ''' </summary>
    Private Function fn_Par_V(ByVal v As Object) As Object
        If v Is Nothing Then Return DBNull.Value
        Return v
    End Function


    ''' <summary>
    ''' Deletes the oldest journal rows in up to 10 batches of up to 20 ids, 200 at most, then
    ''' journals the trim itself as type 10.
    ''' </summary>
    Public Sub GUR_DELETE_100()
        Dim i, j As Short
        Dim mas(10) As String

        ' Ascending dl_time puts the oldest rows first, so they are the ones collected.
        GEX_command_1.CommandText = "SELECT Dl_in FROM Detal_LOG ORDER BY dl_time "
        GEX_Reader_1 = GEX_command_1.ExecuteReader
        ' Batches fill mas(1) to mas(10), leaving mas(0) unused; each is built as ", a, b" and
        ' trimmed afterwards.
        For j = 1 To 10
            mas(j) = ""
            For i = 1 To 20
                If GEX_Reader_1.Read = True Then
                    mas(j) = mas(j) & ", " & GEX_Reader_1("Dl_in")
                Else
                    ' Setting i past 20 ends the inner loop once the reader runs out; later
                    ' batches stay empty because Read keeps returning False.
                    i = 21
                End If
            Next
            ' Mid from position 2 drops only the leading comma, leaving " a, b" for the IN list.
            ' With 45 rows this gives batches of 20, 20 and 5, plus seven empty ones.
            If mas(j) <> "" Then mas(j) = Mid(mas(j), 2)
        Next
        GEX_Reader_1.Close()

        For j = 1 To 10
            If mas(j) <> "" Then
                ' The ids are the table's own dl_in values placed into the text; empty batches are
                ' skipped, so no empty IN list is sent.
                GEX_command_1.CommandText = "DELETE FROM Detal_LOG WHERE Dl_in IN (" & mas(j) & " )"
                GEX_command_1.ExecuteNonQuery()
            End If
        Next

        ' Zeroed fields make the trim row refer to no packet; other keys in ht_PUB_EX stay as they
        ' were.
        i_TY = 10
        DB_exe.ht_PUB_EX("TR2_IN") = 0
        DB_exe.ht_PUB_EX("EL_IN") = 0
        DB_exe.ht_PUB_EX("DET_IN") = 0
        DB_exe.ht_PUB_EX("DET_NAME_F") = "Удаление 200"
        DB_exe.ht_PUB_EX("DET_PRICE") = 0
        DB_exe.ht_PUB_EX("DET_CNT_0") = 0
        DB_exe.ht_PUB_EX("DET_CNT_EDIT") = 0
        DB_exe.ht_PUB_EX("DET_CNT") = 0

        s_ZAP = "Переполнение: Удалено 200 старых записей."
        DB_exe.ht_PUB_EX("GR_NOTE") = ""
        GUR_REC_ADD()
    End Sub
End Module
