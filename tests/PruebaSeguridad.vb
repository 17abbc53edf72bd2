Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Bitácora de seguridad, usuarios, parámetros, período, centros de costo y documentos por pagar.
''' </summary>
Public Class PruebaSeguridad
    Private Const strAltaBitacora As String = "INSERT INTO DotSeguridad (DotSeguridad_NumeroUsuario, DotSeguridad_NombreUsuario, DotSeguridad_Fecha, DotSeguridad_Hora, DotSeguridad_Tipo, DotSeguridad_Actividad) VALUES (@p0, 'PRUEBA', @p1, '10:00:00', @p2, 'Prueba')"

    'Renglones propios de la bitácora: usuario, fecha y un tipo por letra
    Private Sub Bitacora(ByVal strUsr As String, ByVal datFec As Date, ByVal strTipos As String)
        ' This user's rows for that date are removed first, so reruns do not pile up. "EES" then
        ' writes two E rows and one S row.
        Valor(modstrCnnBDDOT, "DELETE FROM DotSeguridad WHERE DotSeguridad_NumeroUsuario = @p0 AND DotSeguridad_Fecha = @p1", strUsr, datFec)
        For Each chrTip As Char In strTipos
            Valor(modstrCnnBDDOT, strAltaBitacora, strUsr, datFec, chrTip.ToString)
        Next
    End Sub

    'Llama un manejador privado del formulario
    Private Sub Llama(ByVal frm As Form, ByVal strMetodo As String, ByVal ParamArray objArgs() As Object)
        ' The handler is looked up as a non-public instance method, and the arguments are passed
        ' as its sender and event args.
        frm.GetType.GetMethod(strMetodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, objArgs)
    End Sub

    'Reporte que muestra el visor al imprimir
    Private Function Reporte(ByVal accion As Action) As ReportDocument
        Dim cyr As ReportDocument = Nothing
        ' The viewer action is registered before accion runs, so the viewer that accion opens is
        ' caught and closed. If no viewer opens, the result stays Nothing.
        AlAbrir(Of frmDot_ImpReportes)(Sub(f)
                                            cyr = f.CrystalReportViewer1.ReportSource
                                            f.Close()
                                        End Sub)
        accion()
        Return cyr
    End Function

    <Fact>
    Public Sub Bitacora_por_usuario_tipo_y_fechas()
        Prepara()
        Bitacora("7101", Today, "EES")
        Bitacora("7101", New Date(2001, 1, 10), "E")
        Bitacora("7102", Today, "E")
        Dim frm As New frmDot_ConsultarSeguridad
        frm.Show()
        frm.txtUsuario.Text = "7101"
        Dim dav As DataView = frm.grdSeguridad.DataSource
        ' User 7101 has 3 rows today and 1 in 2001, so the grid has 4 rows: entries 2 + 1 = 3,
        ' exits 1, additions 0.
        Assert.Equal({"4", "3", "1", "0", "4"}, {dav.Count.ToString, frm.lblEntradas.Text, frm.lblSalidas.Text, frm.lblAltas.Text, frm.lblRegistros.Text})
        'El último renglón marcado sale con el filtro: el clic y la flecha sobre el que queda no fallan
        Clic(frm.grdSeguridad, 3)
        ' Index 2 leaves only the S row, and the entries label is then blank.
        frm.CmbTipo.SelectedIndex = 2
        Assert.Equal({"1", "", "1", "1"}, {dav.Count.ToString, frm.lblEntradas.Text, frm.lblSalidas.Text, frm.lblRegistros.Text})
        Clic(frm.grdSeguridad, 0)
        Oprime(frm, Keys.Down)
        frm.CmbTipo.SelectedIndex = 1
        ' Index 1 with a start date of 11 Jan 2001 drops the older entry, leaving today's two E
        ' rows.
        frm.dtpFecha1.Value = New Date(2001, 1, 11)
        Assert.Equal({"2", "2"}, {dav.Count.ToString, frm.lblRegistros.Text})
        'Un filtro sin renglones (el foco y una tecla en la rejilla vacía no fallan) y de vuelta a todos: el primer renglón queda marcado
        frm.txtUsuario.Focus()
        ' No rows exist for 7199, so the grid is empty while the Home key is pressed.
        frm.txtUsuario.Text = "7199"
        Assert.Equal(0, dav.Count)
        frm.grdSeguridad.Focus()
        Oprime(frm, Keys.Home)
        frm.txtUsuario.Text = ""
        Assert.True(dav.Count > 2)
        Assert.True(frm.grdSeguridad.IsSelected(0))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Usuario_elegido_filtra_e_imprime_usuarios_y_bitacora()
        Prepara()
        Dim cyrUsuarios As ReportDocument = Nothing
        Dim frm As New frmDot_ConsultarSeguridad
        frm.Show()
        AlAbrir(Of frmDot_ConsultarUsuarios)(
            Sub(f)
                Dim davUsr As DataView = CType(f.grdUsuarios.DataSource, DataTable).DefaultView
                For intI As Integer = 0 To davUsr.Count - 1
                    ' The loop leaves the current row on user "1". Button 3 prints through the
                    ' handler, and button 1 returns the chosen user to the log form.
                    If davUsr(intI)("SegUsuarios_ClaveUsuario").ToString.Trim = "1" Then f.grdUsuarios.CurrentRowIndex = intI
                Next
                cyrUsuarios = Reporte(Sub() Llama(f, "tlbPrincipal_ButtonClick", f.tlbPrincipal, New ToolBarButtonClickEventArgs(f.tlbPrincipal.Buttons(3))))
                Llama(f, "tlbPrincipal_ButtonClick", f.tlbPrincipal, New ToolBarButtonClickEventArgs(f.tlbPrincipal.Buttons(1)))
            End Sub)
        Boton(frm, 1)
        Assert.Equal("1", frm.txtUsuario.Text)
        Assert.IsType(Of cyrRepUsuarios)(cyrUsuarios)
        ' COUNT(*) comes back as Long, so the report row count is widened to Long before
        ' comparing.
        Assert.Equal(Valor(modstrCnnBDSEG, "SELECT COUNT(*) FROM SegUsuarios"), CLng(cyrUsuarios.Datos.Rows.Count))
        Dim dav As DataView = frm.grdSeguridad.DataSource
        Dim intRen As Integer = dav.Count
        ' The expected grid count is one less than all log rows of user 1.
        Assert.Equal(CLng(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_NumeroUsuario = '1'")) - 1, CLng(intRen))
        Dim cyr As ReportDocument = Reporte(Sub() Boton(frm, 5))
        Assert.IsType(Of cyrRepSeguridad)(cyr)
        Assert.Equal(intRen, cyr.Datos.Rows.Count)
        ' The RangoFechas parameter is built from both pickers in short-date form.
        Assert.Equal("Del " & frm.dtpFecha1.Value.ToShortDateString & " al " & frm.dtpFecha2.Value.ToShortDateString, cyr.Parametros("RangoFechas"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Borra_la_bitacora_de_un_rango_de_fechas()
        Prepara()
        Bitacora("7103", New Date(2001, 2, 1), "AB")
        Bitacora("7103", New Date(2001, 2, 2), "M")
        Bitacora("7103", New Date(2001, 2, 5), "R")
        Dim frm As New frmDot_BorrarSeguridad
        frm.Show()
        ' The pickers are bounded by the oldest and newest dates in the log.
        Assert.Equal(Valor(modstrCnnBDDOT, "SELECT MIN(DotSeguridad_Fecha) FROM DotSeguridad"), frm.dtpFecha1.MinDate)
        Assert.Equal(Valor(modstrCnnBDDOT, "SELECT MAX(DotSeguridad_Fecha) FROM DotSeguridad"), frm.dtpFecha2.MaxDate)
        frm.dtpFecha1.Value = New Date(2001, 2, 1)
        frm.dtpFecha2.Value = New Date(2001, 2, 2)
        ' Deleting 1 to 2 Feb removes A, B and M and keeps R on 5 Feb, so one row is left for
        ' 7103.
        Boton(frm, 1)
        Assert.Equal(1L, Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_NumeroUsuario = '7103'"))
        ' The deletion itself is logged as type P, with the start date in its text.
        Assert.Equal("P", Valor(modstrCnnBDDOT, "SELECT DotSeguridad_Tipo FROM DotSeguridad WHERE DotSeguridad_Actividad LIKE @p0", "%borrados los dias del " & New Date(2001, 2, 1).ToShortDateString & "%"))
        Assert.False(frm.tbaPrincipal.Buttons(1).Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Borrado_rechazado_no_borra_y_el_total_reinicia_la_numeracion()
        Prepara()
        Bitacora("7104", New Date(2001, 3, 1), "E")
        Dim frm As New frmDot_BorrarSeguridad
        frm.Show()
        Dim lngAntes As Long = Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad")
        Try
            ' The confirmation answer is set to No just for this press. Finally restores Yes,
            ' because every other test relies on confirmations being accepted.
            Comun.Respuesta = DialogResult.No
            Boton(frm, 1)
        Finally
            Comun.Respuesta = DialogResult.Yes
        End Try
        Assert.Equal(lngAntes, Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad"))
        Assert.True(frm.tbaPrincipal.Buttons(1).Enabled)
        ' With the full default range, the whole log is deleted except the new P row, whose number
        ' starts again at 1.
        Boton(frm, 1)
        Assert.Equal(1L, Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad"))
        Assert.Equal(1, Valor(modstrCnnBDDOT, "SELECT DotSeguridad_Consecutivo FROM DotSeguridad WHERE DotSeguridad_Tipo = 'P'"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Tasa_grabada_la_usa_la_captura_y_una_vacia_no_se_graba()
        Prepara()
        Dim frm As New frmDot_ManParametros
        frm.Show()
        Dim strIva0 As String = frm.txtIva0.Text
        Dim strIva1 As String = frm.txtIva1.Text
        Try
            frm.txtIva0.Text = ""
            ' Escribe types key by key; the stored 15.50 shows the second point is refused.
            Escribe(frm.txtIva0, "15.5.")
            frm.txtIva1.Text = "9"
            Boton(frm, 2)
            ' Both rates come back with two decimals, joined by a bar.
            Assert.Equal("15.50|9.00", Valor(modstrcnnBDCnt, "SELECT CntPrm_Iva0 || '|' || CntPrm_Iva1 FROM CntPrm WHERE CntPrm_Cve = '0001'"))
            ' A successful save hides the form, and the invoice capture opened next shows the new
            ' 9% rate.
            Assert.False(frm.Visible)
            Dim frmCaptura As New frmDot_Factura
            frmCaptura.Show()
            Assert.Equal({"9%", "Tasa del 9%"}, {frmCaptura.rad2.Text, frmCaptura.lblIva1.Text})
            frmCaptura.Close()
            frm = New frmDot_ManParametros
            frm.Show()
            Assert.Equal({"15.50", "9.00"}, {frm.txtIva0.Text, frm.txtIva1.Text})
            frm.txtIva1.Text = "7"
            ' An empty third rate blocks the whole save, so the form stays open and rate 1 stays 9
            ' both in the table and in mIva1.
            frm.txtIva2.Text = ""
            Boton(frm, 2)
            Assert.True(frm.Visible)
            Assert.Equal(9D, CDec(Valor(modstrcnnBDCnt, "SELECT CntPrm_Iva1 FROM CntPrm WHERE CntPrm_Cve = '0001'")))
            'y la tasa en uso sigue siendo la grabada
            Assert.Equal(9D, mIva1)
        Finally
            ' Finally writes back the rates read at the start and calls Conexiones_Ano afterwards,
            ' so later tests do not run with the changed rates.
            Valor(modstrcnnBDCnt, "UPDATE CntPrm SET CntPrm_Iva0 = @p0, CntPrm_Iva1 = @p1 WHERE CntPrm_Cve = '0001'", CDec(strIva0), CDec(strIva1))
            Conexiones_Ano()
        End Try
    End Sub

    <Fact>
    Public Sub Periodo_grabado_con_su_ultimo_dia()
        Prepara()
        Dim strPer As String = Valor(modstrCnnBDOpe, "SELECT OpePrm_Per FROM OpePrm WHERE OpePrm_Cve = '0001'")
        Try
            Dim frm As New frmDot_ManPeriodo
            frm.Show()
            Assert.Equal(CDec(strPer), frm.nupMes.Value)
            ' Month 2 gives the code "02", its name and the last day "28".
            frm.nupMes.Value = 2
            Boton(frm, 2)
            Assert.Equal("2", Valor(modstrCnnBDOpe, "SELECT OpePrm_Per FROM OpePrm WHERE OpePrm_Cve = '0001'"))
            Assert.Equal({"02", "Febrero", "28"}, {modMesOpe, ModNomMes, modDia})
            frm = New frmDot_ManPeriodo
            frm.Show()
            Assert.Equal("Febrero", frm.lblMes.Text)
        Finally
            ' The period read at the start is restored even when an assert fails.
            Valor(modstrCnnBDOpe, "UPDATE OpePrm SET OpePrm_Per = @p0 WHERE OpePrm_Cve = '0001'", strPer)
        End Try
    End Sub

    <Fact>
    Public Sub Centros_de_costo_filtra_imprime_y_elige()
        Prepara()
        Valor(modstrcnnBDCnt, "DELETE FROM CntCec WHERE CntCec_Clave IN ('071', '072')")
        Valor(modstrcnnBDCnt, "INSERT INTO CntCec VALUES ('071', 'PRUEBA SEG UNO'), ('072', 'PRUEBA SEG DOS')")
        Dim frm As New frmDot_ConsultaCec
        frm.Show()
        ' The asterisk is matched as plain text, not as a wildcard, so no rows match; the plain
        ' text then matches both.
        frm.txtNombre.Text = "PRUEBA*SEG"
        Assert.Equal("0", frm.lblReg.Text)
        frm.txtNombre.Text = "PRUEBA SEG"
        Assert.Equal("2", frm.lblReg.Text)
        Dim cyr As ReportDocument = Reporte(Sub() Boton(frm, 6))
        Assert.IsType(Of cyrCec)(cyr)
        Assert.Equal(2, cyr.Datos.Rows.Count)
        'El renglón marcado sale con el filtro: el clic sobre el que queda no falla, y de vuelta se elige el marcado
        Clic(frm.grdCec, 1)
        frm.txtNombre.Text = "PRUEBA SEG U"
        Clic(frm.grdCec, 0)
        frm.txtNombre.Text = "PRUEBA SEG"
        Clic(frm.grdCec, 1)
        Boton(frm, 4)
        Assert.Equal("072", modClaveCec)
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub Centros_de_costo_sin_renglones_no_fallan_con_teclas()
        Prepara()
        ' The table is copied before it is emptied. Finally puts back only its first two columns,
        ' row by row.
        Dim datCec As New DataTable
        Using dap As New SqlDataAdapter("SELECT * FROM CntCec", modstrcnnBDCnt)
            dap.Fill(datCec)
        End Using
        Valor(modstrcnnBDCnt, "DELETE FROM CntCec")
        Try
            'Abre sobre el catálogo vacío: el clic, Inicio y Fin en la rejilla no fallan
            Dim frm As New frmDot_ConsultaCec
            frm.Show()
            Clic(frm.grdCec)
            frm.grdCec.Focus()
            Oprime(frm, Keys.Home)
            Oprime(frm, Keys.End)
            Assert.Equal("0", frm.lblReg.Text)
            frm.Close()
        Finally
            For Each dtr As DataRow In datCec.Rows
                Valor(modstrcnnBDCnt, "INSERT INTO CntCec VALUES (@p0, @p1)", dtr(0), dtr(1))
            Next
        End Try
    End Sub

    'Documentos por pagar del proveedor P7101: F-1 por 1,000 con un pago de 300 y F-2 por 500
    Private Function Documentos(ByVal decImp As Decimal) As frmDot_ConsultaDocs
        Prepara()
        Valor(modstrcnnBDCxp, "DELETE FROM CxpDoc WHERE CxpDoc_Prv = 'P7101'")
        ' Type 0 rows are charges and the type 1 row is the 300 payment on F-1, so F-1 owes 700
        ' and F-2 owes 500.
        Valor(modstrcnnBDCxp, "INSERT INTO CxpDoc (CxpDoc_Cve, CxpDoc_Tip, CxpDoc_Prv, CxpDoc_Doc, CxpDoc_Num, CxpDoc_Fec, CxpDoc_Ven, CxpDoc_Imp) VALUES ('A', '0', 'P7101', 'F-1', '1', @p0, @p0, 1000), ('B', '1', 'P7101', 'F-1', '1', @p0, @p0, 300), ('C', '0', 'P7101', 'F-2', '2', @p0, @p0, 500)", Today)
        modClavePrv = "P7101"
        modNomPrv = "PROVEEDOR SEG"
        ' modDecImp is the cheque amount that the payments may not exceed.
        modDecImp = decImp
        Dim frm As New frmDot_ConsultaDocs
        frm.Show()
        Return frm
    End Function

    'Elige el renglón y aplica el pago escrito (o el saldo que propone)
    Private Sub Paga(ByVal frm As frmDot_ConsultaDocs, ByVal intRen As Integer, ByVal strPago As String)
        ' The current row is set first because the click handler reads it. An empty strPago keeps
        ' the amount the click proposed, and the Enter handler applies it.
        frm.grdDoc.CurrentRowIndex = intRen
        Llama(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
        If strPago <> "" Then frm.txtPag.Text = strPago
        Llama(frm, "txtPag_KeyDown", frm.txtPag, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub Documentos_por_pagar_aplican_el_cheque()
        Dim frm As frmDot_ConsultaDocs = Documentos(1200)
        ' Charges 1,000 + 500 = 1,500, the credit is 300, and the balance is 1,200.
        Assert.Equal({"2", "1,500.00", "300.00", "1,200.00"}, {frm.lblDocs.Text, frm.lblCar.Text, frm.lblAbo.Text, frm.lblSal.Text})
        Dim cyr As ReportDocument = Reporte(Sub() Boton(frm, 6))
        Assert.IsType(Of cyrDocsCxp)(cyr)
        Assert.Equal(2, cyr.Datos.Rows.Count)
        Assert.Equal("P7101  PROVEEDOR SEG", cyr.Parametros("Proveedor"))
        ' The proposed 700 balance of F-1 leaves 1,200 - 700 = 500 of the cheque.
        Paga(frm, 0, "")
        Assert.Equal("500.00", frm.lblTotal.Text)
        'El pago de un renglón que ya lo tiene se corrige
        Paga(frm, 0, "800")
        Assert.Equal("400.00", frm.lblTotal.Text)
        Paga(frm, 0, "700")
        ' Paying 700 on F-1 and the proposed 500 on F-2 uses the whole 1,200. The form then closes
        ' with the concept listing both documents.
        Paga(frm, 1, "")
        Assert.Equal({"True", "PAGO F/ F-1_1, F-2_2, PROVEEDOR SEG"}, {modBanDoc, modConcepto})
        Assert.Equal(700D, CDec(modDavDoc(0)("aPago")))
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub Pago_mayor_al_saldo_o_al_cheque_se_rechaza()
        Dim frm As frmDot_ConsultaDocs = Documentos(600)
        Try
            ' With every position of modVecCxp set to "1", the payments are checked against
            ' limits; Finally clears it so other tests run without it.
            modVecCxp = StrDup(12, "1")
            ' The "-" entry adds no message, so Mensajes(0) is the balance rejection for 800 and
            ' Mensajes(1) is the cheque rejection for 700 against 600.
            Paga(frm, 0, "-")
            Paga(frm, 0, "800")
            Paga(frm, 0, "700")
        Finally
            modVecCxp = Nothing
        End Try
        Assert.Contains("El pago excede el saldo del documento.", Mensajes(0))
        Assert.Contains("El pago excede el importe total del cheque.", Mensajes(1))
        ' With both payments refused, the whole 600 is left, the flag stays False and the form
        ' stays open.
        Assert.Equal({"False", "600.00"}, {modBanDoc, frm.lblTotal.Text})
        Assert.True(frm.Visible)
        frm.Close()
    End Sub
End Class
