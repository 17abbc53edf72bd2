Partial Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFac As System.Windows.Forms.TextBox
    Friend WithEvents txtTot As System.Windows.Forms.TextBox
    Friend WithEvents chkHon As System.Windows.Forms.CheckBox
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblCom As System.Windows.Forms.Label
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    Friend WithEvents txtVa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtVaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIva15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNaEx As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Consultar As System.Windows.Forms.ToolBarButton

End Class
