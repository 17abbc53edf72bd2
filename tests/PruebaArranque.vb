Public Class PruebaArranque
    <Fact>
    Public Sub Acceso_con_clave_correcta_pasa()
        Prepara()
        Dim frmAcceso As New frmDot_Acceso
        frmAcceso.Show()
        frmAcceso.cintClaveUsuario.Text = "1"
        frmAcceso.cstrPassword.Text = "admin"
        frmAcceso.btnAceptar.PerformClick()
        Assert.Equal("True", modPassword)
        Assert.False(frmAcceso.Visible)
    End Sub

    <Fact>
    Public Sub Acceso_con_clave_incorrecta_se_niega_y_al_tercer_intento_cierra()
        Prepara()
        Dim frmAcceso As New frmDot_Acceso
        frmAcceso.Show()
        frmAcceso.cintClaveUsuario.Text = "1"
        For intI As Integer = 1 To 3
            Assert.True(frmAcceso.Visible)
            frmAcceso.cstrPassword.Text = "otra"
            frmAcceso.btnAceptar.PerformClick()
            Assert.Equal("False", modPassword)
        Next
        Assert.False(frmAcceso.Visible)
        Assert.Contains("Clave de acceso inválida, 3 intentos ", Mensajes)
    End Sub

    <Fact>
    Public Sub Ano_existente_abre_y_ano_sin_base_se_rechaza()
        Prepara()
        Dim frmAno As New frmDot_AnoOperacion
        frmAno.Show()
        frmAno.cmbAno.Text = "2001"
        frmAno.btnAceptar.PerformClick()
        Assert.True(frmAno.Visible)
        Assert.Contains("No puede abrir la Base de Datos", String.Join("|", Mensajes))
        frmAno.cmbAno.Text = "2026"
        frmAno.btnAceptar.PerformClick()
        Assert.False(frmAno.Visible)
        Assert.Equal("BDOpe__2026", modstrBDOPE)
        Conexiones_Ano()
        Assert.Equal(16D, mIva0)
    End Sub
End Class
