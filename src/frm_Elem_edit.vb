''' <summary>
''' Edits one element record whose state lives in the shared hashtable ht_PUB_tmp. Load reads the
''' element by el_in together with its Tree category, or fills blanks and looks up the category name
''' from el_Kat when no element row exists, then shows the values in the controls. Lost-focus
''' handlers trim and shorten the typed text back into the hashtable, and the category button reads
''' a node chosen in the tree-select dialog. Save checks the values, copies them into ht_PUB_EX and
''' calls the add or edit routine depending on whether el_in is zero, closing the form on success.
''' The caller must put el_in into ht_PUB_tmp beforehand, and the keys that Load adds must not
''' already exist, because Hashtable.Add throws on a duplicate key.
''' </summary>
Public Class frm_ELEM_edit
    ''' <summary>
    ''' Load and the category button both reuse this command, changing its text and parameters each
    ''' time.
    ''' </summary>
    Dim db_EL_Command As New OleDb.OleDbCommand()                           ' database command
    Dim db_EL_Reader As OleDb.OleDbDataReader                               ' database data reader


    Private Sub frm_ELEM_edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        db_EL_Command.Connection = o_DB_Connect                             ' set command database
        ' The join on el_kat = tr_in returns the element with its category name, and the OleDb "?"
        ' parameter is positional.
        db_EL_Command.CommandText = "SELECT * FROM Element, Tree " & _
        "WHERE el_kat = tr_in AND el_in = ?"
        db_EL_Command.Parameters.Clear()
        db_EL_Command.Parameters.AddWithValue("?", CInt(ht_PUB_tmp.Item("el_in")))


        db_EL_Reader = db_EL_Command.ExecuteReader()                                        ' execute command

        If db_EL_Reader.Read() Then
            ht_PUB_tmp.Add("el_Name", db_EL_Reader("el_Name"))
            ht_PUB_tmp.Add("el_Kat", db_EL_Reader("el_Kat"))
            ' Keeps the category as loaded under a second key, because choosing a new category
            ' overwrites only el_Kat.
            ht_PUB_tmp.Add("el_Kat_0", db_EL_Reader("el_Kat"))
            ht_PUB_tmp.Add("tr_Name", db_EL_Reader("tr_Name"))
            ht_PUB_tmp.Add("el_Note", db_EL_Reader("el_note"))
            ht_PUB_tmp.Add("el_Text", db_EL_Reader("el_text"))
            ht_PUB_tmp.Add("el_Count", db_EL_Reader("el_count"))

            ' DBNull becomes an empty string so the text boxes and Trim receive strings.
            If IsDBNull(ht_PUB_tmp.Item("el_Note")) Then ht_PUB_tmp.Item("el_Note") = ""
            If IsDBNull(ht_PUB_tmp.Item("el_Text")) Then ht_PUB_tmp.Item("el_Text") = ""

            db_EL_Reader.Close()


        Else
            'Нет такого ЭЛЕМЕНТА
            ht_PUB_tmp.Add("el_Name", "")
            ' el_Kat is not added here, so the lookup below uses the caller's el_Kat; if that key
            ' is missing, Item returns Nothing and CInt makes it 0.
            ht_PUB_tmp.Add("el_Kat_0", 0)
            ht_PUB_tmp.Add("el_Note", "")
            ht_PUB_tmp.Add("el_Text", "")
            ht_PUB_tmp.Add("el_Count", 0)

            ' The reader must be closed before the same command and connection run the next query.
            db_EL_Reader.Close()                                                            ' close reader
            db_EL_Command.CommandText = "SELECT * FROM Tree WHERE tr_in = ?"
            db_EL_Command.Parameters.Clear()
            db_EL_Command.Parameters.AddWithValue("?", CInt(ht_PUB_tmp.Item("el_Kat")))
            db_EL_Reader = db_EL_Command.ExecuteReader()                                    ' execute command
            If db_EL_Reader.Read() Then
                ht_PUB_tmp.Add("tr_Name", db_EL_Reader("tr_Name"))
            Else
                'Нет такой КАТЕГОРИИ
                ht_PUB_tmp.Add("tr_Name", "")
            End If
            db_EL_Reader.Close()
        End If


        frm_POPULATE()                                                      ' evaluate variables
    End Sub
    Private Sub frm_POPULATE()
        c_lb_E_Tree.Text = ht_PUB_tmp.Item("tr_Name")
        c_tb_E_name.Text = ht_PUB_tmp.Item("el_Name")
        c_tb_E_note.Text = ht_PUB_tmp.Item("el_Note")

    End Sub

    Private Sub c_tb_E_name_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_E_name.LostFocus
        ' Keeps at most 25 characters after trimming, e.g. a 30-character name keeps its first 25,
        ' and writes the result back so the box shows what was stored.
        ht_PUB_tmp.Item("el_Name") = Mid((Trim(c_tb_E_name.Text)), 1, 25)
        c_tb_E_name.Text = ht_PUB_tmp.Item("el_Name")


    End Sub

    Private Sub c_tb_E_note_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles c_tb_E_note.LostFocus
        ' The same as the name, but keeps up to 30 characters.
        ht_PUB_tmp.Item("el_Note") = Mid((Trim(c_tb_E_note.Text)), 1, 30)
        c_tb_E_note.Text = ht_PUB_tmp.Item("el_Note")

    End Sub

    Private Sub c_bt_ESave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ESave.Click
        ' The check reads the hashtable rather than the text box, which relies on the box's
        ' LostFocus having stored its text first.
        If ht_PUB_tmp.Item("el_Name") = "" Then
            'Наименование не указано

            MessageBox.Show("Введите наименование !", "ОШИБКА !", MessageBoxButtons.OK)
            c_tb_E_name.Focus()
            Exit Sub

        ElseIf ht_PUB_tmp.Item("el_Kat") = 0 Then
            'Не указана категория Элемента

            MessageBox.Show("Укажите категорию !", "ОШИБКА !", MessageBoxButtons.OK)
            c_tb_E_name.Focus()
            Exit Sub
        End If

        ' Clearing removes keys left over from earlier calls before this call's parameters are
        ' filled.
        ht_PUB_EX.Clear()
        ' An el_in of 0 means a new element, so the add routine runs instead of the edit routine.
        If ht_PUB_tmp.Item("el_in") = 0 Then
            'Создание НОВОГО эл
            ht_PUB_EX.Item("EL_NAME") = ht_PUB_tmp.Item("el_Name")
            ht_PUB_EX.Item("TR1_IN") = ht_PUB_tmp.Item("el_Kat")
            ht_PUB_EX.Item("TXT_NOTE") = ht_PUB_tmp.Item("el_Note")
            ht_PUB_EX.Item("EL_TEXT") = " "

            ' On success the add routine leaves the new id in EL_IN, and copying it lets the
            ' caller read it after the form closes.
            If DB_exe.DBpr__ELEMENT_ADD(0) = True Then
                ht_PUB_tmp.Item("el_in") = ht_PUB_EX.Item("EL_IN")
                Me.Close()

            Else
                ' On failure the message comes from ERR_COMENT and the form stays open for another
                ' try.
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)

                If ht_PUB_tmp.Item("el_in") = 0 Then
                    ht_PUB_tmp.Item("el_in") = 0
                End If

            End If

        Else
            'Изменение существ эл

            ht_PUB_EX.Item("EL_IN") = ht_PUB_tmp.Item("el_in")
            ht_PUB_EX.Item("EL_NAME") = ht_PUB_tmp.Item("el_Name")
            ht_PUB_EX.Item("TR1_IN") = ht_PUB_tmp.Item("el_Kat")
            ht_PUB_EX.Item("TXT_NOTE") = ht_PUB_tmp.Item("el_Note")

            If DB_exe.DBpr__ELEMENT_EDIT(0) = True Then
                ht_PUB_tmp.Item("el_in") = ht_PUB_EX.Item("EL_IN")
                Me.Close()

            Else
                MessageBox.Show(ht_PUB_EX.Item("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)

                If ht_PUB_tmp.Item("el_in") = 0 Then
                    ht_PUB_tmp.Item("el_in") = 0
                End If

            End If


        End If
    End Sub

    Private Sub c_bt_ECancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_ECancel.Click
        Me.Close()
    End Sub

    Private Sub c_bt_Tree_SEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_bt_Tree_SEL.Click

        ht_PUB_tmp.Item("TS_tabl") = "Tree"

        frm_TREE_select.ShowDialog()

        ' An empty or missing TS_NodeSel means no node was chosen, since Nothing = "" is True in
        ' VB.
        If ht_PUB_tmp.Item("TS_NodeSel") = "" Then Exit Sub


        ' Drops the first character and converts the rest, e.g. "T15" gives 15.
        ht_PUB_tmp.Item("el_Kat") = CInt(Mid(ht_PUB_tmp.Item("TS_NodeSel"), 2))
        ' Removing the key stops a later dialog from reusing this selection.
        ht_PUB_tmp.Remove("TS_NodeSel")

        db_EL_Command.CommandText = "SELECT * FROM Tree " & _
        "WHERE tr_in = ?"
        db_EL_Command.Parameters.Clear()
        db_EL_Command.Parameters.AddWithValue("?", CInt(ht_PUB_tmp.Item("el_Kat")))

        db_EL_Reader = db_EL_Command.ExecuteReader()  ' execute command
        db_EL_Reader.Read()

        ' Takes the id and name from the Tree row, so the label matches the stored category.
        ht_PUB_tmp.Item("el_Kat") = db_EL_Reader("tr_in")
        ht_PUB_tmp.Item("tr_Name") = db_EL_Reader("tr_Name")

        c_lb_E_Tree.Text = ht_PUB_tmp.Item("tr_Name")

        db_EL_Reader.Close()
    End Sub
End Class
