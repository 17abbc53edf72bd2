Partial Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmnuPais As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPais As System.Windows.Forms.MenuItem
    Friend WithEvents txtPais As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents txtNac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtCC As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCveSat As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtCtaBan As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblCveSat As System.Windows.Forms.Label
    Friend WithEvents cmsConBanSat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsBancosSat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraCtaContaby As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub3y As System.Windows.Forms.Label
    Friend WithEvents lblSub2y As System.Windows.Forms.Label
    Friend WithEvents lblSub1y As System.Windows.Forms.Label
    Friend WithEvents lblMayory As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents fraEuro As System.Windows.Forms.GroupBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents fraCuentaY As System.Windows.Forms.GroupBox
    Friend WithEvents txtcc4y As System.Windows.Forms.TextBox
    Friend WithEvents txtcc3y As System.Windows.Forms.TextBox
    Friend WithEvents txtcc2y As System.Windows.Forms.TextBox
    Friend WithEvents cmsCtaCompEuro As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarCatalogoDeCuentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtcc1y As System.Windows.Forms.TextBox
    Friend WithEvents chkDlls As System.Windows.Forms.CheckBox
    Friend WithEvents chkEuros As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
