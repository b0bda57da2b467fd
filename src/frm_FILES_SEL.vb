' Shows a picker of files attached to database elements and hands the chosen file name back
' through ht_PUB_tmp("F_name"). Rows come from a join of Element and Element_FILES that excludes
' the element whose id is in ht_PUB_tmp("ed_in") and keeps only ef_type 'F'. The rows can be
' narrowed by an element-name substring. On load, the form clears the output keys, builds the list
' columns, resets the filter and fills the list. The filter button flips b_FILTER_FILE_on, then
' pr_FILTER_SET, then LV_FS_Populate. pr_FILTER_SET must run before each populate, because it sets
' the SQL fragment and pattern text that the query uses.
Imports System.Data.OleDb


Public Class frm_FILES_SEL

    Dim db_CI_1 As New OleDbCommand
    Dim db_RI_1 As OleDbDataReader

    Dim b_FILTER_FILE_on As Boolean
    Dim s_FILTER_FILE_sql, s_FILTER_FILE_str As String


    Private Sub frm_FILES_SEL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ht_PUB_tmp("F_path") = ""
        ht_PUB_tmp("F_name") = ""

        b_FILTER_FILE_on = False

        ' The command is built once here and reused on every refresh, and it runs on o_DB_Connect.
        ' ExecuteReader needs that connection to already be open.
        db_CI_1.Connection = o_DB_Connect

        LV_FS_SET()

        pr_FILTER_SET()

        LV_FS_Populate()

    End Sub

    Private Sub LV_FS_SET()

        With c_LV_FS
            .Clear()
            .FullRowSelect = True
            .GridLines = True
            .MultiSelect = False
            .View = View.Details
            ' Column 0 holds the element id at width 1, which hides it. The later subitems are 1
            ' for the name, 2 for the per-element number and 3 for the file, and c_bt_Y_Click
            ' reads index 3.
            .Columns.Add("in", 1)
            .Columns.Add("Элеменнт", 100)
            .Columns.Add("N", 30)
            .Columns.Add("Файл", 150)
        End With

    End Sub

    Private Sub LV_FS_Populate()

        c_LV_FS.Items.Clear()

        db_CI_1.Parameters.Clear()

        ' OleDb binds ? placeholders by position, so parameters must be added in the same order.
        ' The excluded id comes first, then the LIKE pattern that s_FILTER_FILE_sql inserts.
        db_CI_1.CommandText = "SELECT * FROM Element, Element_FILES WHERE El_in = ef_el_in AND El_in <> ?" + _
        s_FILTER_FILE_sql + _
        " AND ef_type = 'F' " + _
        "ORDER BY el_name, ef_file "

        db_CI_1.Parameters.AddWithValue("?", ht_PUB_tmp("ed_in"))

        ' The pattern is added only when the fragment holds its placeholder, which keeps the
        ' parameter count equal to the placeholder count.
        If Len(s_FILTER_FILE_sql) > 0 Then
            db_CI_1.Parameters.AddWithValue("?", "%" + s_FILTER_FILE_str + "%")
        End If

        db_RI_1 = db_CI_1.ExecuteReader

        ' n_zzz numbers each element's files from 1. This relies on ORDER BY el_name keeping an
        ' element's rows together, so names A, A, B get 1, 2, 1.
        Dim n_zzz As Integer: n_zzz = 1
        Dim s_el_name As String: s_el_name = ""

        Do While db_RI_1.Read

            c_LV_FS.Items.Add(db_RI_1.Item("el_in"))

            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add(db_RI_1.Item("el_name"))

            If s_el_name = db_RI_1.Item("el_name") Then
                n_zzz = n_zzz + 1
            Else
                s_el_name = db_RI_1.Item("el_name")
                n_zzz = 1
            End If

            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add(n_zzz.ToString)

            c_LV_FS.Items(c_LV_FS.Items.Count - 1).SubItems.Add(db_RI_1.Item("ef_file"))

        Loop

        ' Closing the reader lets the same command run again on the next filter change.
        db_RI_1.Close()

     End Sub


     ''' <summary>
     ''' Turns the flag and the text box into a state: 0 is off or empty text, 1 is text of two or
     ''' more characters, and 2 is a single character, which is refused. For example, " ab " trims
     ''' to "ab" and gives state 1, while "a" gives state 2, a salmon box and the flag forced off.
     ''' </summary>
     Private Sub pr_FILTER_SET()

             Dim f_str_on As Short

             If b_FILTER_FILE_on = True Then

                 ' The trimmed text is kept for LV_FS_Populate. The box becomes read-only while
                 ' the filter is on, so the shown text stays the one in use.
                 s_FILTER_FILE_str = Trim(c_tb_Elem1.Text)

                 If Len(s_FILTER_FILE_str) = 0 Then
                     c_tb_Elem1.Text = ""
                     f_str_on = 0
                 Else
                     If Len(s_FILTER_FILE_str) < 2 Then
                         f_str_on = 2
                     Else
                         f_str_on = 1
                     End If
                 End If
             Else
                 f_str_on = 0
             End If


             Select Case f_str_on

                 Case 0
                     c_BT_ft.Text = "Включить"
                     c_tb_Elem1.BackColor = Color.HoneyDew
                     c_tb_Elem1.ReadOnly = False
                     s_FILTER_FILE_sql = ""
                     b_FILTER_FILE_on = False

                 Case 1
                     c_BT_ft.Text = "Отключить"
                     c_tb_Elem1.BackColor = Color.PaleGreen
                     c_tb_Elem1.ReadOnly = True
                     b_FILTER_FILE_on = True
                     s_FILTER_FILE_sql = " AND el_Name LIKE ?"

                 Case Else
                     c_BT_ft.Text = "Включить"
                     c_tb_Elem1.BackColor = Color.Salmon
                     c_tb_Elem1.ReadOnly = False
                     b_FILTER_FILE_on = False
                     s_FILTER_FILE_sql = ""
             End Select

     End Sub

     Private Sub c_BT_ft_Click(sender As Object, e As EventArgs) Handles c_BT_ft.Click

         ' pr_FILTER_SET may switch the flag straight back off if the text is empty or too short.
         If b_FILTER_FILE_on Then
             b_FILTER_FILE_on = False
         Else
             b_FILTER_FILE_on = True
         End If

         pr_FILTER_SET()

         LV_FS_Populate()

         ' Selecting and focusing the first row gives c_bt_Y_Click a FocusedItem to read without a
         ' click.
         If c_LV_FS.Items.Count > 0 Then
             c_LV_FS.Items(0).Focused = True
             c_LV_FS.Items(0).Selected = True
             c_LV_FS.Items(0).Focused = True
             c_LV_FS.EnsureVisible(0)
         End If

         c_LV_FS.Focus()

     End Sub

     Private Sub c_bt_Y_Click(sender As Object, e As EventArgs) Handles c_bt_Y.Click

         ' An empty name tells the caller nothing was chosen, the same result as Cancel.
         If c_LV_FS.Items.Count = 0 OrElse c_LV_FS.FocusedItem Is Nothing Then
             ht_PUB_tmp("F_name") = ""
         Else
             ht_PUB_tmp("F_name") = c_LV_FS.FocusedItem.SubItems(3).Text
         End If

         Me.Close()

     End Sub

     Private Sub c_bt_N_Click(sender As Object, e As EventArgs) Handles c_bt_N.Click

         ht_PUB_tmp("F_name") = ""

         Me.Close()

     End Sub


 End Class
