Partial Class F_JidouFamily
    Inherits ComControl.ComHimaFormC

    Friend WithEvents cmsMenuPic As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmClearPic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XlsCreator As JalvoRia.ExcelCreator.Xls.XlsCreator
    Friend WithEvents tsmClearFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnIchiranhyo As ComControl.ComHimaButton
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtSeitoNameF As ComControl.ComEdit
    Friend WithEvents txtTensyutsuD As ComControl.ComNumber
    Friend WithEvents txtTensyutsuM As ComControl.ComNumber
    Friend WithEvents txtTensyutsuY As ComControl.ComNumber
    Friend WithEvents txtBirthdayD As ComControl.ComNumber
    Friend WithEvents txtBirthdayM As ComControl.ComNumber
    Friend WithEvents txtBirthdayY As ComControl.ComNumber
    Friend WithEvents cmbSex As ComControl.ComClassicComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblSeitoName As System.Windows.Forms.Label
    Friend WithEvents lblSyuseki As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtMemo As ComControl.ComEdit
    Friend WithEvents txtAddr As ComControl.ComEdit
    Friend WithEvents txtFamilyKan5 As ComControl.ComEdit
    Friend WithEvents txtFamilyKan4 As ComControl.ComEdit
    Friend WithEvents txtFamilyKan3 As ComControl.ComEdit
    Friend WithEvents txtFamilyKan2 As ComControl.ComEdit
    Friend WithEvents txtFamilyKan1 As ComControl.ComEdit
    Friend WithEvents txtFamilyName5 As ComControl.ComEdit
    Friend WithEvents txtFamilyName4 As ComControl.ComEdit
    Friend WithEvents txtFamilyName3 As ComControl.ComEdit
    Friend WithEvents txtFamilyName2 As ComControl.ComEdit
    Friend WithEvents txtFamilyName1 As ComControl.ComEdit
    Friend WithEvents txtHogosyaKan As ComControl.ComEdit
    Friend WithEvents txtHogosyaName As ComControl.ComEdit
    Friend WithEvents txtKinkyuName As ComControl.ComEdit
    Friend WithEvents txtTelK2 As ComControl.ComEdit
    Friend WithEvents txtTelK1 As ComControl.ComEdit

End Class
