Imports System.Data.OleDb

Public Class frm_Spr_UK_edit
    Dim db_UKe_Com As New OleDbCommand
    Dim db_UKe_Read As OleDbDataReader
    Dim s_U_z, s_U_t As String
    Dim im_InNs(0) As Integer
    Dim i_Next_N As Integer


    Private Sub frm_Spr_UK_edit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        db_UKe_Com.Connection = o_DB_Connect
        ' A u_in of zero means a new entry, so the boxes start empty; any other value is the m_in
        ' key of the row to load.
        If ht_PUB_tmp("u_in") = 0 Then
            c_tb_nk.Text = ""
            c_tb_nf.Text = ""
        Else
            db_UKe_Com.CommandText = "SELECT * FROM " & ht_PUB_tmp("MR_tabl") & " WHERE m_in = ?"
            db_UKe_Com.Parameters.Clear()
            db_UKe_Com.Parameters.AddWithValue("m_in", ht_PUB_tmp("u_in"))
            db_UKe_Read = db_UKe_Com.ExecuteReader
            If db_UKe_Read.Read() Then
                ' Appending an empty string turns a NULL column into empty text instead of
                ' failing.
                c_tb_nk.Text = db_UKe_Read("m_km") & ""
                c_tb_nf.Text = db_UKe_Read("m_txt") & ""
            End If
            ' Closing the reader frees the shared connection for later commands.
            db_UKe_Read.Close()
        End If

    End Sub

    Private Sub c_b_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_Y.Click
        Dim lf_exe As Boolean

        ' Clearing the table first keeps keys from earlier calls from reaching the procedure.
        ht_PUB_EX.Clear()
        ht_PUB_EX("MR_SPR_TABL") = ht_PUB_tmp("MR_tabl")
        ht_PUB_EX("MR_KM") = Trim(c_tb_nk.Text)
        ht_PUB_EX("MR_TXT") = Trim(c_tb_nf.Text)

        ht_PUB_EX("MR_UN") = ht_PUB_tmp("MR_kod")
        If ht_PUB_tmp("u_in") = 0 Then
            lf_exe = DBpr__MR_SPR_NEW(0)
            If lf_exe Then
                ' On success, the new key is copied from MR_IN back into u_in so the caller can
                ' read it.
                ht_PUB_tmp("u_in") = ht_PUB_EX("MR_IN")
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
                ht_PUB_tmp("u_in") = 0
            End If
        Else
            ' For edits, the procedure gets the existing key in MR_IN.
            ht_PUB_EX("MR_IN") = ht_PUB_tmp("u_in")
            lf_exe = DBpr__MR_SPR_EDIT(0)
            If lf_exe Then
            Else
                MessageBox.Show(ht_PUB_EX("ERR_COMENT"), "ОШИБКА !", MessageBoxButtons.OK)
            End If
        End If
        ' The form closes only after a successful save, so the user can correct input after an
        ' error.
        If lf_exe Then Close()
    End Sub

    Private Sub c_b_N_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles c_b_N.Click
        Close()
    End Sub

 
End Class
