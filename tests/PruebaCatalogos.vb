''' <summary>
''' Catálogos: altas de ciudades, grupos, zonas, cuentas y centros de costo, y sus consultas.
''' </summary>
Public Class PruebaCatalogos
    Private Shared WithEvents tmrReporte As Timer
    Private Shared strReporte As String

    'Cierra la ventana de reportes guardando sus parámetros y el número de renglones
    Private Shared Sub tmrReporte_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrReporte.Tick
        For Each frm As Form In New ArrayList(Application.OpenForms)
            If TypeOf frm Is frmDot_ImpReportes Then
                Dim crv = CType(frm, frmDot_ImpReportes).CrystalReportViewer1
                strReporte = crv.txtParametros.Text & vbCrLf & "Renglones: " & CType(crv.grdDatos.DataSource, DataTable).Rows.Count
                frm.Close()
            End If
        Next
    End Sub

    'Oprime una tecla en un control del formulario por su manejador privado
    Private Shared Sub Tecla(ByVal frm As Form, ByVal strManejador As String, ByVal keyTecla As Keys)
        frm.GetType.GetMethod(strManejador, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, New Object() {frm, New KeyEventArgs(keyTecla)})
    End Sub

    Private Shared Function Bitacora(ByVal strActividad As String) As Integer
        Return Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_Actividad = @p0", strActividad)
    End Function

    'Da de alta las cuentas (borra antes las que empiezan igual)
    Private Shared Sub Cuentas(ByVal ParamArray strClaves() As String)
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE @p0", strClaves(0) & "%")
        For Each strClave As String In strClaves
            Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre, CntCat_Cen) VALUES (@p0, @p1, @p2)", strClave, "Cuenta " & strClave, StrDup(100, "0"))
        Next
    End Sub

    <Fact>
    Public Sub Ciudad_alta_cambio_y_baja()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeCiu WHERE OpeCiu_Cve = 'C91'")
        Dim frm As New frmDot_AltaCiudades
        frm.Show()
        frm.txtClaveCiudad.Text = "C91"
        frm.cstrNombreCiudad.Text = "Tepic"
        frm.cstrNombreEstado.Text = "Nayarit"
        Boton(frm, 9)
        Assert.Equal("Tepic", Valor(modstrCnnBDOpe, "SELECT OpeCiu_Ciu FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        frm.txtClaveCiudad.Text = "C91"
        Assert.Equal("Nayarit", frm.cstrNombreEstado.Text)
        frm.cstrNombrePais.Text = "México"
        Boton(frm, 9)
        Assert.Equal("México", Valor(modstrCnnBDOpe, "SELECT OpeCiu_Pai FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        frm.txtClaveCiudad.Text = "C91"
        Boton(frm, 13)
        Assert.Null(Valor(modstrCnnBDOpe, "SELECT OpeCiu_Ciu FROM OpeCiu WHERE OpeCiu_Cve = 'C91'"))
        Assert.True(Bitacora("Modificación: Ciudad, C91, Tepic, México") > 0)
        Assert.Empty(Mensajes.FindAll(Function(m) m.StartsWith("Error")))
    End Sub

    <Fact>
    Public Sub Grupo_alta_y_baja_rechazada_con_insumo()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave = '991'; DELETE FROM OpeStk WHERE OpeStk_Cve = 'INS991'")
        Dim frm As New frmDot_AltaGrupo
        frm.Show()
        frm.txtCve.Text = "991"
        frm.txtDesc.Text = "Refacciones"
        frm.chkCtoVta.Checked = True
        Boton(frm, 8)
        Assert.Equal("1", Valor(modstrCnnBDOpe, "SELECT OpeGpo_Scv FROM OpeGpo WHERE OpeGpo_Clave = '991'"))
        Valor(modstrCnnBDOpe, "INSERT INTO OpeStk (OpeStk_Cve, OpeStk_Tip, OpeStk_Gpo) VALUES ('INS991', 'I', '991')")
        frm.txtCve.Text = "991"
        Boton(frm, 12)
        Assert.Contains("Ya que está asignado a un insumo", String.Join("|", Mensajes))
        Assert.NotNull(Valor(modstrCnnBDOpe, "SELECT OpeGpo_Desc FROM OpeGpo WHERE OpeGpo_Clave = '991'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpeStk WHERE OpeStk_Cve = 'INS991'")
        frm.txtCve.Text = "991"
        Boton(frm, 12)
        Assert.Null(Valor(modstrCnnBDOpe, "SELECT OpeGpo_Desc FROM OpeGpo WHERE OpeGpo_Clave = '991'"))
        Assert.True(Bitacora("Baja: Grupo, 991, Refacciones") > 0)
    End Sub

    <Fact>
    Public Sub Zona_alta_y_baja_rechazada_con_proveedor()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = '991'; DELETE FROM OpePrv WHERE OpePrv_Cve = 'Z9910'")
        Cuentas("9991", "9991 0001")
        Dim frm As New frmDot_AltaZona
        frm.Show()
        frm.txtCve.Text = "991"
        frm.txtDesc.Text = "Norte"
        frm.txtCc1.Text = "9991"
        frm.txtCc2.Text = "0001"
        Boton(frm, 8)
        Assert.Equal("9991 0001 Cuenta 9991 0001", Valor(modstrCnnBDOpe, "SELECT OpeZon_Cta || ' ' || OpeZon_Nom FROM OpeZon WHERE OpeZon_Cve = '991'"))
        Valor(modstrCnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Zon) VALUES ('Z9910', '991')")
        frm.txtCve.Text = "991"
        Boton(frm, 12)
        Assert.Contains("Ya que está asignada a un proveedor", String.Join("|", Mensajes))
        Assert.NotNull(Valor(modstrCnnBDOpe, "SELECT OpeZon_Des FROM OpeZon WHERE OpeZon_Cve = '991'"))
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = 'Z9910'")
    End Sub

    <Fact>
    Public Sub Centro_de_costo_alta_y_baja()
        Prepara()
        Valor(modstrcnnBDCnt, "DELETE FROM CntCec WHERE CntCec_Clave = '091'")
        Dim frm As New frmDot_AltaCenCosto
        frm.Show()
        frm.txtCve.Text = "091"
        frm.txtDesc.Text = "Almacén"
        Boton(frm, 8)
        Assert.Equal("Almacén", Valor(modstrcnnBDCnt, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = '091'"))
        frm.txtCve.Text = "091"
        Assert.Equal("Almacén", frm.txtDesc.Text)
        Boton(frm, 12)
        Assert.Null(Valor(modstrcnnBDCnt, "SELECT CntCec_Nombre FROM CntCec WHERE CntCec_Clave = '091'"))
        Assert.True(Bitacora("Baja: Centro de costo, 091, Almacén") > 0)
    End Sub

    <Fact>
    Public Sub Zonas_regresa_la_clave_e_imprime()
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = '992'; INSERT INTO OpeZon VALUES ('992', 'Zzona sur', NULL, NULL)")
        Dim frm As New frmDot_ConsultarZonas
        frm.Show()
        frm.txtNombre.Text = "Zzona"
        If tmrReporte Is Nothing Then tmrReporte = New Timer With {.Interval = 100, .Enabled = True}
        Boton(frm, 6)
        Assert.Contains("cyrZonas", strReporte)
        Assert.Contains("Renglones: 1", strReporte)
        Boton(frm, 4)
        Assert.Equal("992", modClaveZon)
    End Sub
End Class
