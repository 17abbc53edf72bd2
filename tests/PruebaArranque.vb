Public Class PruebaArranque
    <Fact>
    Public Sub Ano_sin_base_se_rechaza()
        Prepara()
        Dim frmAno As New frmDot_AnoOperacion
        frmAno.Show()
        modstrCnnBDOpe = ""
        frmAno.cmbAno.Text = "2001"
        frmAno.btnAceptar.PerformClick()
        Assert.True(frmAno.Visible)
        Assert.Contains("No puede abrir la Base de Datos", String.Join("|", Mensajes))
    End Sub
End Class
