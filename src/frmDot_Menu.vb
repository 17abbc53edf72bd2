''' <summary>
''' Ventana principal: su menú abre cada formulario del sistema.
''' </summary>
Public Class frmDot_Menu
    Inherits Form

    ''' <summary>
    ''' Builds the whole menu in code. Each item's handler creates a new form instance and passes it
    ''' to Abre, so each opening starts from a fresh form and keeps no state from an earlier one.
    ''' </summary>
    Public Sub New()
        Dim mnuPrincipal As New MainMenu
        Dim mnuCompras As MenuItem = mnuPrincipal.MenuItems.Add("&Compras")
        Dim mnuConsultas As MenuItem = mnuPrincipal.MenuItems.Add("C&onsultas")
        Dim mnuUtilerias As MenuItem = mnuPrincipal.MenuItems.Add("&Utilerías")
        ' The "&" before a letter marks that letter as the item's Alt-key access key.
        mnuCompras.MenuItems.Add("&Alta de compras", Sub() Abre(New frmDot_Factura))
        mnuCompras.MenuItems.Add("&Modificar compras", Sub() Abre(New frmDot_ManModCompras))
        mnuCompras.MenuItems.Add("Alta de &operaciones con terceros", Sub() Abre(New frmDot_Pago))
        mnuCompras.MenuItems.Add("Mo&dificar operaciones con terceros", Sub() Abre(New frmDot_ManModPagos))
        mnuConsultas.MenuItems.Add("&Centros de costo", Sub() Abre(New frmDot_ConsultaCec))
        mnuConsultas.MenuItems.Add("&DIOT", Sub() Abre(New frmDot_ConsultarDiot))
        mnuConsultas.MenuItems.Add("Bitácora de &seguridad", Sub() Abre(New frmDot_ConsultarSeguridad))
        mnuUtilerias.MenuItems.Add("&Parámetros", Sub() Abre(New frmDot_ManParametros))
        mnuUtilerias.MenuItems.Add("P&eriodo de operación", Sub() Abre(New frmDot_ManPeriodo))
        mnuUtilerias.MenuItems.Add("&Año de operación", Sub() Selecciona_Ano())
        mnuUtilerias.MenuItems.Add("&Borrar bitácora de seguridad", Sub() Abre(New frmDot_BorrarSeguridad))
        ' Salir can only be clicked while no form opened through Abre is showing, because those
        ' forms run modally.
        mnuUtilerias.MenuItems.Add("&Salir", Sub() Close())
        Menu = mnuPrincipal
        Text = "Sistema Diot"
        Size = New Size(800, 600)
        ' The 800x600 size set above is the size the window returns to when the user restores it
        ' from maximized.
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Any error from the New call in a menu handler happens before Abre runs, so this Try does not
    ''' catch it.
    ''' </summary>
    Private Sub Abre(ByVal frm As Form)
        Try
            ' ShowDialog blocks until the child form closes and makes this form its owner, so only
            ' one opened form is on screen at a time.
            frm.ShowDialog(Me)
        Catch excError As Exception
            MessageBox.Show(excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
