Partial Class frmDot_ManModCompras
    Inherits System.Windows.Forms.Form

    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtVa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtVa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIva0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa15 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa10 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNa0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIvaNaEx As System.Windows.Forms.TextBox
    Friend WithEvents txtDed As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList

End Class
