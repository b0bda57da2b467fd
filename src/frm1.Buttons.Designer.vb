Partial Class frm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents menu_2_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents t_TPE_3 As System.Windows.Forms.TabPage
    Friend WithEvents c_bt_el_sv_add As System.Windows.Forms.Button
    Friend WithEvents c_bt_el_sv_del As System.Windows.Forms.Button
    Friend WithEvents c_LV_el_sv As System.Windows.Forms.ListView
    Friend WithEvents c_tb_FileNote As System.Windows.Forms.TextBox
    Friend WithEvents c_LV_el_files As System.Windows.Forms.ListView
    Friend WithEvents menu_2_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents c_LV_el_sved As System.Windows.Forms.ListView
    Friend WithEvents c_LV_det_sved As System.Windows.Forms.ListView
    Friend WithEvents c_BT_ft As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents c_bt_P8 As System.Windows.Forms.Button
    Friend WithEvents c_bt_P7 As System.Windows.Forms.Button
    Friend WithEvents c_CBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents c_Bt_UE2 As System.Windows.Forms.Button
    Friend WithEvents c_Bt_UE1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_el_File_del As System.Windows.Forms.Button
    Friend WithEvents c_bt_el_File_add As System.Windows.Forms.Button
    Friend WithEvents c_bt_el_WWW_add As System.Windows.Forms.Button
    Friend WithEvents c_bt_SH_del As System.Windows.Forms.Button
    Friend WithEvents c_bt_SH_add As System.Windows.Forms.Button
    Friend WithEvents c_bt_SH_sel As System.Windows.Forms.Button
    Friend WithEvents c_Bt_UD2 As System.Windows.Forms.Button
    Friend WithEvents c_Bt_UD1 As System.Windows.Forms.Button
    Friend WithEvents c_bt_SH4 As System.Windows.Forms.Button
    Friend WithEvents c_Bt_El_Delete As System.Windows.Forms.Button
    Friend WithEvents c_Bt_El_add As System.Windows.Forms.Button
    Friend WithEvents c_Bt_Det_Delete As System.Windows.Forms.Button
    Friend WithEvents c_Bt_Det_Add As System.Windows.Forms.Button
    Friend WithEvents c_Bt_Det_Do As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Menu_3_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_3_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents t_TPD_4 As System.Windows.Forms.TabPage
    Friend WithEvents c_bt_DF3 As System.Windows.Forms.Button
    Friend WithEvents c_bt_DF_del As System.Windows.Forms.Button
    Friend WithEvents c_bt_DF_add As System.Windows.Forms.Button
    Friend WithEvents c_txt_DF_note As System.Windows.Forms.TextBox
    Friend WithEvents c_bt_DF2 As System.Windows.Forms.Button
    Friend WithEvents c_bt_DF1 As System.Windows.Forms.Button
    Friend WithEvents c_Pic_DF As System.Windows.Forms.PictureBox
    Friend WithEvents c_bt_el_file_sel As System.Windows.Forms.Button
    Friend WithEvents c_Bt_Det_cnt As System.Windows.Forms.Button

End Class
