''' <summary>
''' Tests sign-in and working-year selection by driving the real forms after Prepara has set up
''' connections, the user and year 2026, and cleared Mensajes. Comun's timer closes every message
''' box with the answer in Respuesta and stores its text in Mensajes for the assertions. Modal
''' dialogs block the test, so their actions are queued with AlAbrir before the call that opens
''' them.
''' </summary>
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
    Public Sub Ano_sin_base_se_rechaza_y_cerrar_deja_el_vigente_y_ano_existente_abre()
        Prepara()
        ' Queued before Selecciona_Ano, which blocks on the year form; 2001 is refused, and Close
        ' returns with 2026 kept.
        AlAbrir(Of frmDot_AnoOperacion)(Sub(f)
                                            f.cmbAno.Text = "2001"
                                            f.btnAceptar.PerformClick()
                                            f.Close()
                                        End Sub)
        Assert.False(Selecciona_Ano())
        Assert.Contains("No puede abrir la Base de Datos", String.Join("|", Mensajes))
        Assert.Equal({"2026", "BDOpe__2026", "BDCnt__2026"}, {modAno, modstrBDOPE, modstrBDCnt})
        Assert.Contains("BDOpe__2026", modstrCnnBDOpe)
        AlAbrir(Of frmDot_AnoOperacion)(Sub(f)
                                            f.cmbAno.Text = "2026"
                                            f.btnAceptar.PerformClick()
                                        End Sub)
        Assert.True(Selecciona_Ano())
        Assert.Equal(16D, mIva0)
    End Sub
End Class
