''' <summary>
''' Proveedores (frmDot_AltaProv, OpePrv): alta, modificación y baja, siguiente clave libre, cuentas
''' MXN/USD/EUR, selecciones, validaciones, consultas y opciones de "Alta". Claves propias 9xxxx.
''' </summary>
Public Class PruebaProveedores
    'Ciudad, zona, grupo, selecciones y cuentas propias de estas pruebas
    Private Shared Sub Catalogos()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeCiu WHERE OpeCiu_Cve = 'T91'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeCiu VALUES ('T91', 'CIUDAD PRUEBA', 'ESTADO PRUEBA', 'MX')")
        Valor(modstrCnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = '991'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeZon VALUES ('991', 'ZONA PRUEBA', NULL, NULL)")
        Valor(modstrCnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '991'")
        Valor(modstrCnnBDOpe, "INSERT INTO OpeGpo VALUES ('991', 'GRUPO PRUEBA', NULL, 0, '0')")
        For intI As Integer = 1 To 12
            If Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpeSel WHERE OpeSel_Clave = @p0", Format(intI, "0000")) = 0 Then
                Valor(modstrCnnBDOpe, "INSERT INTO OpeSel VALUES (@p0, @p1)", Format(intI, "0000"), "SELECCION " & intI)
            End If
        Next
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE '99%'")
        For Each strCta As String In {"9901|PROVEEDORES PRUEBA", "9901 0001|PRV NACIONALES", "9901 0002|PRV DOLARES", "9901 0003|PRV EUROS", "9902|CON SUBCUENTAS", "9902 0001|SUBCUENTA", "9902 0001 0001|ULTIMA"}
            Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES (@p0, @p1)", strCta.Split("|"c)(0), strCta.Split("|"c)(1))
        Next
    End Sub

    'Formulario con el proveedor nuevo strPrv capturado (nombre, ciudad y cuenta en pesos), listo para grabar
    Private Shared Function Captura(ByVal strPrv As String, Optional ByVal strNom As String = "PROVEEDOR PRUEBA") As frmDot_AltaProv
        Catalogos()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeFacturas WHERE OpeFacturas_Ope = @p0", strPrv)
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", strPrv)
        Dim frm As New frmDot_AltaProv
        frm.Show()
        frm.txtPrv.Text = strPrv
        frm.txtNom.Text = strNom
        frm.txtCiu.Text = "T91"
        frm.txtCc1.Text = "9901" : frm.txtCc2.Text = "0001"
        Return frm
    End Function

    Private Shared Function Prv(ByVal strCampo As String, ByVal strPrv As String) As Object
        Return Valor(modstrCnnBDOpe, "SELECT " & strCampo & " FROM OpePrv WHERE OpePrv_Cve = @p0", strPrv)
    End Function

    'Actúa sobre el primer formulario T que se abra (un diálogo modal detiene la prueba hasta cerrarse)
    Private Shared Sub AlAbrir(Of T As Form)(ByVal accion As Action(Of T))
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In New ArrayList(Application.OpenForms)
                                     If TypeOf frm Is T AndAlso frm.Visible Then tmr.Stop() : accion(frm) : Exit For
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    <Fact>
    Public Sub Alta_modificacion_y_baja_con_la_negativa_por_movimientos()
        Prepara()
        Dim intUlt = CInt(Valor(modstrCnnBDDOT, "SELECT COALESCE(MAX(DotSeguridad_Consecutivo), 0) FROM DotSeguridad"))
        Dim frm = Captura("90001")
        Boton(frm, 10)
        Assert.Equal("PROVEEDOR PRUEBA", Prv("OpePrv_Nom", "90001"))
        Assert.Equal("9901 0001", Prv("OpePrv_Cta", "90001"))
        Assert.Equal("", frm.txtPrv.Text)
        frm.txtPrv.Text = "90001"
        Assert.Equal("CIUDAD PRUEBA, ESTADO PRUEBA", frm.lblCiu.Text)
        frm.txtNom.Text = "PROVEEDOR CAMBIADO"
        Boton(frm, 10)
        Assert.Equal("PROVEEDOR CAMBIADO", Prv("OpePrv_Nom", "90001"))
        Valor(modstrCnnBDOpe, "INSERT INTO OpeFacturas VALUES ('90001', 'F-1', NULL, 100)")
        frm.txtPrv.Text = "90001"
        Boton(frm, 14)
        Assert.Contains("No se permite la baja de este proveedor", String.Join("|", Mensajes))
        Assert.Equal(1, Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '90001'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpeFacturas WHERE OpeFacturas_Ope = '90001'")
        Boton(frm, 14)
        Assert.Equal(0, Valor(modstrCnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = '90001'"))
        Assert.Equal("AMB", String.Join("", Valor(modstrCnnBDDOT, "SELECT string_agg(DotSeguridad_Tipo, '' ORDER BY DotSeguridad_Consecutivo) FROM DotSeguridad WHERE DotSeguridad_Actividad LIKE '%Proveedor, 90001,%' AND DotSeguridad_Consecutivo > @p0", intUlt)))
    End Sub
End Class
