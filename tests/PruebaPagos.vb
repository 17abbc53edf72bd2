Imports System.Reflection

''' <summary>
''' Pagos (operaciones con terceros): alta en frmDot_Pago, cambio y baja en frmDot_ManModPagos.
''' Cada prueba usa su propio proveedor (906xx) con una factura de 1,000.00 al 16% (1,160.00).
''' </summary>
Public Class PruebaPagos
    'Proveedor propio con su factura 1001 (Tip 0); borra antes sus documentos
    Private Function Factura(ByVal strPrv As String, Optional ByVal decVa0 As Decimal = 0, Optional ByVal strTte As String = "04") As String
        ' Prepara runs first. The provider gets a fixed RFC and operation 85, and all its DotDoc
        ' rows are cleared before invoice 1001 is inserted, so every test starts with a single
        ' invoice.
        Prepara()
        Dim strNom As String = "PAGOS PRUEBA " & strPrv
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", strPrv)
        Valor(modstrCnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Tte, OpePrv_Top) VALUES (@p0, 'XAXX010101000', @p1, @p2, '85')", strPrv, strNom, strTte)
        Valor(modstrCnnBDDOT, "DELETE FROM DotDoc WHERE DotDoc_Prv = @p0", strPrv)
        ' For a foreign third party (05), the same amounts go to the import columns (VaIm15,
        ' IvaIm15, VaIm0, VaImTot, IvaImTot) instead of the national ones.
        Dim strIm As String = If(strTte = "05", "Im", "")
        ' VaTot is 1000 + decVa0 and IvaTot is 160. The invoice amount is therefore 1160 + decVa0,
        ' which is 1160 when decVa0 is left at zero.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va" & strIm & "15, DotDoc_Iva" & strIm & "15, DotDoc_Va" & strIm & "0, DotDoc_Va" & strIm & "Tot, DotDoc_Iva" & strIm & "Tot, DotDoc_Erp) " &
              "VALUES (@p0, '0', @p1, '1001', @p2, 1000, 160, @p3, @p4, 160, 'DOT')", "0" & strPrv & "1001", strPrv, New Date(2026, 3, 10), decVa0, 1000 + decVa0)
        Return strNom
    End Function

    'Pago ya grabado sobre la factura 1001
    Private Sub Pago(ByVal strPrv As String, ByVal strErp As String)
        ' Each call records a payment of 500 + 80 = 580, half of a 1160 invoice, so two calls pay
        ' it off. The origin code is given so delete tests can set where the payment came from.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15, DotDoc_Iva15, DotDoc_VaTot, DotDoc_IvaTot, DotDoc_Erp) " &
              "VALUES (@p0, '1', @p1, '1001', @p2, 500, 80, 500, 80, @p3)", "1" & strPrv & "1001", strPrv, New Date(2026, 3, 20), strErp)
    End Sub

    'Alta de operaciones: proveedor, factura (Enter) y monto (Enter)
    Private Function Captura(ByVal strPrv As String, ByVal strMonto As String) As frmDot_Pago
        Dim frm As New frmDot_Pago
        frm.Show()
        frm.txtPrv.Text = strPrv
        frm.txtFac.Text = "1001"
        ' Checking the invoice box loads the invoice and its balance. An empty amount returns
        ' right after this, so errors on txtFac can be read.
        Tecla(frm.txtFac)
        If strMonto <> "" Then
            frm.txtTot.Text = strMonto
            Tecla(frm.txtTot)
        End If
        Return frm
    End Function

    'Modificar operaciones: Consultar (botón 10) y, en el diálogo de pagos, el renglón del proveedor
    Private Function Elige(ByVal strNom As String) As frmDot_ManModPagos
        ' modCvePrv is shared module state. A provider left there by another consultation would
        ' narrow the payment list, so it is cleared first.
        modCvePrv = ""  'el proveedor que otra consulta haya dejado limitaría la lista
        Dim frm As New frmDot_ManModPagos
        frm.Show()
        ' When the payment list opens, the handler filters it by provider name and presses button
        ' 4 to return the row. Button 10 on the form opens that list.
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              frmC.txtNombre.Text = strNom
                                              Boton(frmC, 4)
                                          End Sub)
        Boton(frm, 10)
        Return frm
    End Function

    <Fact>
    Public Sub Alta_de_pago_baja_el_saldo()
        Factura("90601")
        Dim frm As frmDot_Pago = Captura("90601", "580")
        ' lblSal shows the balance before this payment, 1,160.00. lblTotTot shows the 580 being
        ' paid.
        Assert.Equal("1,160.00", frm.lblSal.Text)
        Assert.Equal("580.00", frm.lblTotTot.Text)
        Boton(frm, 2)
        ' After saving, vwDoc gives 1160 − 580 = 580 as the invoice's balance, and the audit entry
        ' is type 'A'.
        Assert.Equal(580D, CDec(Valor(modstrCnnBDDOT, "SELECT aSal FROM vwDoc WHERE aPrv = @p0", "90601")))
        Assert.Equal("A", Valor(modstrCnnBDDOT, "SELECT DotSeguridad_Tipo FROM DotSeguridad WHERE DotSeguridad_Actividad LIKE @p0", "Alta: Pago 1001,%90601%"))
        'Consultar facturas (menú de la caja de la factura) la muestra con el saldo nuevo y la carga al elegirla
        frm = New frmDot_Pago
        frm.Show()
        frm.txtPrv.Text = "90601"
        Dim objSaldo As Object = Nothing
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              objSaldo = CType(frmC.grdDot.DataSource, DataView)(0)("aSal")
                                              Boton(frmC, 4)
                                          End Sub)
        frm.mnuConDoc.PerformClick()
        Assert.Equal(580D, CDec(objSaldo))
        ' Choosing the row loads invoice 1001 with 580 already paid and 580 still owed.
        Assert.Equal({"1001", "580.00", "580.00"}, {frm.txtFac.Text, frm.lblPag.Text, frm.lblSal.Text})
    End Sub

    <Fact>
    Public Sub Alta_rechaza_monto_mayor_al_saldo_factura_pagada_o_inexistente()
        Factura("90602")
        Dim frm As frmDot_Pago = Captura("90602", "1200")
        ' 1200 exceeds the 1160 balance, so the amount is rejected.
        Assert.Equal("El monto de la operación, es mayor al saldo del documento", frm.ErrorProv.GetError(frm.txtTot))
        frm.txtTot.Text = "-"
        Tecla(frm.txtTot)
        Assert.Equal("El monto de la operación no es válido", frm.ErrorProv.GetError(frm.txtTot))
        ' Saving while the amount is invalid must insert no Tip '1' row.
        Boton(frm, 2)
        Assert.Equal(0, CInt(Valor(modstrCnnBDDOT, "SELECT count(*) FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", "90602")))
        Pago("90602", "DOT")
        Pago("90602", "DOT")
        ' Two payments of 580 make 1160, so invoice 1001 is fully paid and refused at the invoice
        ' box.
        frm = Captura("90602", "")
        Assert.Equal("La factura ya está pagada", frm.ErrorProv.GetError(frm.txtFac))
        frm.txtFac.Text = "1002"
        ' 1002 was never inserted for this provider, so it is reported as missing.
        Tecla(frm.txtFac)
        Assert.Equal("La factura no existe", frm.ErrorProv.GetError(frm.txtFac))
    End Sub

    <Fact>
    Public Sub Modificar_cambia_fecha_y_monto_del_pago()
        Dim strNom As String = Factura("90603")
        Pago("90603", "DOT")
        Dim frm As frmDot_ManModPagos = Elige(strNom)
        Assert.Equal(New Date(2026, 3, 20), frm.dtpFec.Value.Date)
        ' The payment loads with its own date, 20 March, and its amount, 500 + 80.
        Assert.Equal("580.00", frm.txtTot.Text)
        Assert.Equal("580.00", frm.lblTotTot.Text)
        'Un monto nuevo se prorratea con el importe de la factura, no con el del pago
        frm.txtTot.Text = "290"
        ' The new amount is prorated on the invoice, not on the old payment: 290 × 1000 / 1160 =
        ' 250 base. lblImp shows the invoice's 1,160.00 and lblSal the current balance, 1160 −
        ' 580.
        Tecla(frm.txtTot)
        Assert.Equal("1,160.00", frm.lblImp.Text)
        Assert.Equal("580.00", frm.lblSal.Text)
        Assert.Equal("250.00", frm.txtVa15.Text)
        frm.dtpFec.Value = New Date(2026, 4, 2)
        Boton(frm, 2)
        Assert.Equal(New Date(2026, 4, 2), CDate(Valor(modstrCnnBDDOT, "SELECT DotDoc_Fec FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", "90603")))
        ' After saving, the date is 2 April and the balance is 1160 − 290 = 870.
        Assert.Equal(870D, CDec(Valor(modstrCnnBDDOT, "SELECT aSal FROM vwDoc WHERE aPrv = @p0", "90603")))
    End Sub

    <Fact>
    Public Sub Borrar_pago_y_rechazo_de_los_hechos_en_cheques()
        Dim strNom As String = Factura("90604")
        Pago("90604", "CHP")
        Dim frm As frmDot_ManModPagos = Elige(strNom)
        ' A payment with origin 'CHP' is not deleted. A message names Cheques Póliza and the Tip
        ' '1' count stays at 1.
        Boton(frm, 4)
        Assert.Contains("fué hecho desde Cheques Póliza", String.Join("|", Mensajes))
        Assert.Equal(1, CInt(Valor(modstrCnnBDDOT, "SELECT count(*) FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", "90604")))
        Valor(modstrCnnBDDOT, "UPDATE DotDoc SET DotDoc_Erp = 'DOT' WHERE DotDoc_Prv = @p0", "90604")
        frm = Elige(strNom)
        ' Once the origin is 'DOT', the same delete removes the payment and logs type 'B'.
        Boton(frm, 4)
        Assert.Equal(0, CInt(Valor(modstrCnnBDDOT, "SELECT count(*) FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", "90604")))
        Assert.Equal("B", Valor(modstrCnnBDDOT, "SELECT DotSeguridad_Tipo FROM DotSeguridad WHERE DotSeguridad_Actividad LIKE @p0", "Baja: Pago 1001,%90604%"))
    End Sub

    'Consultar pagos devuelve el renglón marcado; cerrada sin elegir, tras Cancelar no deja pago que borrar;
    'un segundo pago de la misma factura trae lo suyo
    <Fact>
    Public Sub Consulta_de_pagos_devuelve_el_marcado_y_cerrada_sin_eleccion_no_deja_que_borrar()
        Dim strNom As String = Factura("90609")
        Pago("90609", "DOT")
        ' A second invoice, 1002, with its own payment gives the list several rows for this
        ' provider, so the marked row is not simply the only one.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15, DotDoc_Iva15, DotDoc_VaTot, DotDoc_IvaTot, DotDoc_Erp) " &
              "VALUES ('0906091002', '0', '90609', '1002', '20260311', 100, 16, 100, 16, 'DOT'), ('1906091002', '1', '90609', '1002', '20260321', 100, 16, 100, 16, 'DOT')")
        'y un pago de un proveedor que no está en OpePrv
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = '90698'")
        Valor(modstrCnnBDDOT, "DELETE FROM DotDoc WHERE DotDoc_Prv = '90698'")
        ' A payment whose provider has no OpePrv row must still appear in the list, with an empty
        ' name.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15) VALUES ('1906981003', '1', '90698', '1003', '20260323', 100)")
        Dim strMarcado As String = ""
        Dim strNomSinPrv As String = Nothing
        modCvePrv = ""
        Dim frm As New frmDot_ManModPagos
        frm.Show()
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              strNomSinPrv = CType(frmC.grdDot.DataSource, DataView).Table.Select("aPrv = '90698'")(0)("aNom").ToString
                                              frmC.txtNombre.Text = strNom
                                              ' After the name filter, the loop joins the aDoc of
                                              ' each selected row. The form must then load exactly
                                              ' that invoice.
                                              Dim davPag As DataView = frmC.grdDot.DataSource
                                              For intI As Integer = 0 To davPag.Count - 1
                                                  If frmC.grdDot.IsSelected(intI) Then strMarcado &= davPag(intI)("aDoc").ToString.Trim
                                              Next
                                              Boton(frmC, 4)
                                          End Sub)
        Boton(frm, 10)
        Assert.Equal(strMarcado, frm.txtFac.Text)
        Assert.Equal("", strNomSinPrv)
        ' Button 6 cancels. The list is then closed without a choice, which must leave the
        ' provider empty and toolbar button 4 disabled.
        Boton(frm, 6)
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC) frmC.Close())
        Boton(frm, 10)
        Assert.Equal("", frm.txtPrv.Text)
        Assert.False(frm.tbaPrincipal.Buttons(4).Enabled)
        'El segundo pago de la misma factura se carga con su propia fecha y monto
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15, DotDoc_Iva15, DotDoc_VaTot, DotDoc_IvaTot, DotDoc_Erp) " &
              "VALUES ('1906091001', '1', '90609', '1001', '20260322', 200, 32, 200, 32, 'DOT')")
        ' The row whose aCon equals the provider's largest DotDoc_Con is made current. The form is
        ' then expected to load the 22 March payment of 200 + 32 = 232.00, not the earlier payment
        ' on 1001.
        Dim objCon As Object = Valor(modstrCnnBDDOT, "SELECT max(DotDoc_Con) FROM DotDoc WHERE DotDoc_Prv = '90609'")
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              frmC.txtNombre.Text = strNom
                                              Dim davPag As DataView = frmC.grdDot.DataSource
                                              For intI As Integer = 0 To davPag.Count - 1
                                                  If davPag(intI)("aCon").ToString.Trim = objCon.ToString Then frmC.grdDot.CurrentRowIndex = intI
                                              Next
                                              Boton(frmC, 4)
                                          End Sub)
        Boton(frm, 10)
        Assert.Equal({"1001", "232.00"}, {frm.txtFac.Text, frm.txtTot.Text})
        Assert.Equal(New Date(2026, 3, 22), frm.dtpFec.Value.Date)
    End Sub

    'Consultar proveedores (menú de la caja del proveedor) lo carga con los nombres de su cuenta en BDCnt;
    'Alta de proveedores y Compras abren sus formularios
    <Fact>
    Public Sub Proveedor_por_consulta_con_su_cuenta_y_altas_desde_las_cajas()
        Dim strNom As String = Factura("90608")
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE '9068%'")
        ' Account '9068 0001' is split into major account '9068' and a subaccount. Both names come
        ' from CntCat, in the accounting database.
        Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES ('9068', 'PROVEEDORES PAGOS'), ('9068 0001', 'SUBCUENTA 90608')")
        Valor(modstrCnnBDOpe, "UPDATE OpePrv SET OpePrv_Cta = '9068 0001' WHERE OpePrv_Cve = @p0", "90608")
        Dim frm As New frmDot_Pago
        frm.Show()
        AlAbrir(Of frmDot_ConsultaProveedores)(Sub(frmC)
                                                    frmC.txtNombre.Text = strNom
                                                    Boton(frmC, 4)
                                                End Sub)
        frm.mnuPrv.PerformClick()
        ' Choosing the provider in its consultation fills the key, the name and both account
        ' labels.
        Assert.Equal({"90608", strNom, "PROVEEDORES PAGOS", "SUBCUENTA 90608"}, {frm.txtPrv.Text, frm.lblNomPrv.Text, frm.lblMayor.Text, frm.lblSub1.Text})
        Dim strAbiertos As String = ""
        ' The handler records each opened form's name and closes it. The joined string shows that
        ' both menus opened their form, in order.
        Dim Anota As Action(Of Form) = Sub(frmA)
                                           strAbiertos &= frmA.Name
                                           frmA.Close()
                                       End Sub
        AlAbrir(Of frmDot_AltaProv)(Anota)
        frm.mnuAltProv.PerformClick()
        AlAbrir(Of frmDot_Factura)(Anota)
        frm.mnuAltDoc.PerformClick()
        Assert.Equal("frmDot_AltaProvfrmDot_Factura", strAbiertos)
    End Sub

    'El pago se reparte entre las tasas en la proporción de la factura; un tercero extranjero (05) en las de importación
    <Theory>
    <InlineData("90605", "04", "DotDoc_Va15", "DotDoc_Va0")>
    <InlineData("90606", "05", "DotDoc_VaIm15", "DotDoc_VaIm0")>
    Public Sub Prorrateo_del_pago_entre_tasas(ByVal strPrv As String, ByVal strTte As String, ByVal strVa15 As String, ByVal strVa0 As String)
        ' The invoice is 1000 at 16% plus 500 at 0%, 1660 in all. Paying 830 is half, so 500 goes
        ' to the 16% base, 250 to the 0% base, and VAT is 80. Adding IvaTot and IvaImTot lets one
        ' query check both national and import columns.
        Factura(strPrv, 500, strTte)
        Dim frm As frmDot_Pago = Captura(strPrv, "830")
        Assert.Equal("830.00", frm.lblTotTot.Text)
        Boton(frm, 2)
        Assert.Equal("500.00|250.00|80.00", Valor(modstrCnnBDDOT, "SELECT concat(" & strVa15 & ", '|', " & strVa0 & ", '|', DotDoc_IvaTot + DotDoc_IvaImTot) FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", strPrv))
    End Sub

    'En una devolución el IVA pasa a IvaDevDsc y el de cada tasa queda en cero
    <Fact>
    Public Sub Devolucion_pasa_el_iva_a_IvaDevDsc()
        Factura("90607")
        Dim frm As frmDot_Pago = Captura("90607", "580")
        ' As a return, the 580 payment puts its 80 of VAT in IvaDevDsc and leaves Iva15 at zero.
        frm.chkDev.Checked = True
        Boton(frm, 2)
        Assert.Equal("80.00|0.00", Valor(modstrCnnBDDOT, "SELECT concat(DotDoc_IvaDevDsc, '|', DotDoc_Iva15) FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Tip = '1'", "90607"))
    End Sub
End Class
