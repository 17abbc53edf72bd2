Imports System.IO
Imports System.Reflection

''' <summary>
''' Compras y DIOT: alta, modificación y baja de facturas (DotDoc, Tip '0'), su consulta, el reparto
''' del total por tasa y la consulta y el archivo de la DIOT. Cada prueba usa sus propios proveedores 8xxxx.
''' </summary>
Public Class PruebaCompras
    'Proveedor de prueba en OpePrv, sin documentos en DotDoc
    Private Sub Proveedor(ByVal strCve As String, ByVal strTop As String, Optional ByVal strTte As String = "04", Optional ByVal strPai As String = Nothing, Optional ByVal strNac As String = Nothing)
        ' Prepara runs before any table is touched. The provider row is deleted and inserted
        ' again, so each call starts from the same catalog values. A missing country or
        ' nationality is stored as DBNull, not as an empty string.
        Prepara()
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", strCve)
        Valor(modstrCnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Tte, OpePrv_Top, OpePrv_Pai, OpePrv_Nac) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
              strCve, "RFC" & strCve, "PROVEEDOR " & strCve, strTte, strTop, If(strPai, DBNull.Value), If(strNac, DBNull.Value))
        ' All of the provider's DotDoc rows are cleared, invoices and payments alike. Without
        ' this, a rerun would hit "Ya existe el documento" or count payments left over from an
        ' earlier run.
        Valor(modstrCnnBDDOT, "DELETE FROM DotDoc WHERE DotDoc_Prv = @p0", strCve)
    End Sub

    'Alta de compras con el proveedor, la factura y el total dados (sin total, sólo la factura), lista para grabar
    Private Function Captura(ByVal strPrv As String, ByVal strFac As String, ByVal strTot As String) As frmDot_Factura
        ' The form is shown before its boxes are filled, so the key handlers run as they would for
        ' a user. Enter on the invoice box triggers the provider lookup and the duplicate-invoice
        ' check.
        Dim frm As New frmDot_Factura
        frm.Show()
        frm.txtPrv.Text = strPrv
        frm.txtFac.Text = strFac
        Tecla(frm.txtFac, Keys.Enter)
        ' When no total is given, the form comes back right after the invoice check. A test can
        ' then read the error set on txtFac and see that the total box is disabled.
        If strTot Is Nothing Then Return frm
        frm.txtTot.Text = strTot
        ' Enter on the total splits it across the rate boxes. The split follows the selected rate
        ' option and the provider's operation type, as the reparto test traces with its numbers.
        Tecla(frm.txtTot, Keys.Enter)
        Return frm
    End Function

    'Modificar compras con la factura cargada
    Private Function Carga(ByVal strPrv As String, ByVal strFac As String) As frmDot_ManModCompras
        ' Enter on the invoice box loads the saved Tip '0' document for that provider. When no
        ' document matches, it sets "No existe el documento" on txtFac instead.
        Dim frm As New frmDot_ManModCompras
        frm.Show()
        frm.txtPrv.Text = strPrv
        frm.txtFac.Text = strFac
        Tecla(frm.txtFac, Keys.Enter)
        Return frm
    End Function

    ''' <summary>
    ''' The field name is pasted into the SQL text, while provider and invoice go in as parameters.
    ''' Only column names written in these tests should be passed. The Tip '0' filter keeps a
    ''' payment with the same number out, and the tests expect Nothing when no invoice row matches.
    ''' </summary>
    Private Function Doc(ByVal strCampo As String, ByVal strPrv As String, ByVal strFac As String) As Object
        Return Valor(modstrCnnBDDOT, "SELECT " & strCampo & " FROM DotDoc WHERE DotDoc_Prv = @p0 AND DotDoc_Doc = @p1 AND DotDoc_Tip = '0'", strPrv, strFac)
    End Function


    <Fact>
    Public Sub Alta_de_compra_graba_la_factura_y_la_bitacora()
        Proveedor("80001", "85")
        'Su cuenta contable muestra los nombres del catálogo de BDCnt
        Valor(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave IN ('8801', '8801 0080')")
        ' '8801 0080' is major account '8801' followed by a subaccount. The form looks up each
        ' part in CntCat and shows its name in lblMayor and lblSub1.
        Valor(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES ('8801', 'PROVEEDORES'), ('8801 0080', 'FERRETERIA')")
        Valor(modstrCnnBDOpe, "UPDATE OpePrv SET OpePrv_Cta = '8801 0080' WHERE OpePrv_Cve = '80001'")
        ' A total of 1160 at the default 16% rate splits into base 1000 and VAT 160. The checks
        ' after saving read these back from Va15 and Iva15.
        Dim frm As frmDot_Factura = Captura("80001", "5001", "1160")
        Assert.Equal({"PROVEEDORES", "FERRETERIA"}, {frm.lblMayor.Text, frm.lblSub1.Text})
        ' Toolbar button 2 saves. Afterwards the form clears for the next capture, so txtPrv is
        ' empty. A type 'A' entry naming invoice and provider is written to DotSeguridad.
        Boton(frm, 2)
        Assert.Equal(1000D, CDec(Doc("DotDoc_Va15", "80001", "5001")))
        Assert.Equal(160D, CDec(Doc("DotDoc_Iva15", "80001", "5001")))
        Assert.Equal("DOT", Doc("DotDoc_Erp", "80001", "5001"))
        Assert.Equal("", frm.txtPrv.Text)
        Assert.True(CInt(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_Tipo = 'A' AND DotSeguridad_Actividad LIKE @p0", "Alta: Compra 5001,%80001%")) > 0)
    End Sub

    <Fact>
    Public Sub Alta_niega_factura_repetida_total_cero_y_totales_distintos()
        Proveedor("80002", "85")
        ' The first capture of 5002 is saved so that the second one finds it. The second capture
        ' is refused at the invoice box, and its total box stays disabled.
        Boton(Captura("80002", "5002", "1160"), 2)
        Dim frm As frmDot_Factura = Captura("80002", "5002", Nothing)
        Assert.Equal("Ya existe el documento", frm.ErrorProv.GetError(frm.txtFac))
        Assert.False(frm.txtTot.Enabled)

        ' A zero total is rejected at the total box before any split is made.
        frm = Captura("80002", "5003", "0")
        Assert.Equal("Debe indicar un valor diferente a cero", frm.ErrorProv.GetError(frm.txtTot))
        'Un monto cambiado a mano descuadra el total: no se graba
        frm.txtTot.Text = "1160"
        Tecla(frm.txtTot, Keys.Enter)
        ' Typing 900 as the base recomputes the shown total to 900 × 1.16 = 1,044.00. This no
        ' longer matches the typed 1,160, so saving reports "Importe diferente a TOTAL" and Doc
        ' finds no row for 5003.
        frm.txtVa15.Text = "900"
        Tecla(frm.txtVa15, Keys.Enter)
        Assert.Equal("1,044.00", frm.lblTotTot.Text)
        Boton(frm, 2)
        Assert.Equal("Importe diferente a TOTAL", frm.ErrorProv.GetError(frm.txtTot))
        Assert.Null(Doc("DotDoc_Va15", "80002", "5003"))
    End Sub

    <Fact>
    Public Sub Reparto_del_total_por_tasa_flete_y_retenciones()
        Proveedor("80003", "85")
        Dim frm As frmDot_Factura = Captura("80003", "5004", "1160")
        Assert.Equal({"1,000.00", "160.00", "1,160.00"}, {frm.txtVa15.Text, frm.txtIva15.Text, frm.lblTotTot.Text})
        frm.rad2.Checked = True
        ' rad2 splits the same 1160 again at 8%: 1160 / 1.08 = 1,074.07 base and 85.93 VAT. The
        ' 16% box is emptied, so only one rate holds the amount.
        Assert.Equal({"", "1,074.07", "85.93", "1,160.00"}, {frm.txtVa15.Text, frm.txtVa10.Text, frm.txtIva10.Text, frm.lblTotTot.Text})
        frm.rad3.Checked = True
        ' rad3 puts the whole 1,160.00 in the 0% base with no VAT. rad4 then moves it to the
        ' exempt box. The total stays 1,160.00 each time.
        Assert.Equal({"", "1,160.00", "1,160.00"}, {frm.txtVa10.Text, frm.txtVa0.Text, frm.lblTotTot.Text})
        frm.rad4.Checked = True
        Assert.Equal({"", "1,160.00"}, {frm.txtVa0.Text, frm.txtVaEx.Text})
        'Flete (operación 85): retiene el 4% de la base
        frm.rad1.Checked = True
        frm.txtTot.Text = "1120"
        frm.chkFlete.Checked = True
        ' With freight checked, 1120 = 1000 base + 160 VAT − 40 retained. The retention is 4% of
        ' 1000.
        Assert.Equal({"1,000.00", "160.00", "40.00", "1,120.00"}, {frm.txtVa15.Text, frm.txtIva15.Text, frm.txtIvaRet.Text, frm.lblTotTot.Text})

        'Honorarios (operación 03): retiene dos tercios del IVA y el 10% de la base
        Proveedor("80004", "03")
        frm = Captura("80004", "5005", "953.33")
        ' For operation 03, 953.33 = 1000 + 160 − 106.67 − 100. The VAT retention is two thirds of
        ' 160, and the other retention is 10% of 1000.
        Assert.Equal({"1,000.00", "160.00", "106.67", "100.00", "953.33"}, {frm.txtVa15.Text, frm.txtIva15.Text, frm.txtIvaRet.Text, frm.lblOtrRet.Text, frm.lblTotTot.Text})
        Boton(frm, 2)
        Assert.Equal(106.67D, CDec(Doc("DotDoc_IvaRet", "80004", "5005")))
        'Modificar compras la carga con sus retenciones restadas del total
        Dim frmM As frmDot_ManModCompras = Carga("80004", "5005")
        ' The modification form shows the stored total net of both retentions, 953.33, not the
        ' gross 1,160.
        Assert.Equal({"953.33", "106.67", "100.00"}, {frmM.txtTot.Text, frmM.txtIvaRet.Text, frmM.lblOtrRet.Text})
    End Sub

    <Fact>
    Public Sub Modificar_compra_cambia_la_fecha()
        Proveedor("80005", "85")
        Boton(Captura("80005", "5006", "1160"), 2)
        Dim frm As frmDot_ManModCompras = Carga("80005", "5006")
        Assert.Equal({"1,160.00", "1,000.00"}, {frm.txtTot.Text, frm.txtVa15.Text})
        ' The total and both group boxes stay disabled, so on this form the amounts and their
        ' split cannot be edited; only fields such as the date can.
        Assert.False(frm.txtTot.Enabled Or frm.GroupBox5.Enabled Or frm.GroupBox9.Enabled)
        frm.dtpFec.Value = New Date(2026, 3, 10)
        Boton(frm, 2)
        ' Saving updates the existing row instead of adding one. The base stays 1000, the provider
        ' keeps a single DotDoc row, and a type 'M' entry is logged.
        Assert.Equal(New Date(2026, 3, 10), Doc("DotDoc_Fec", "80005", "5006"))
        Assert.Equal(1000D, CDec(Doc("DotDoc_Va15", "80005", "5006")))
        Assert.Equal(1L, CLng(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotDoc WHERE DotDoc_Prv = @p0", "80005")))
        Assert.True(CInt(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_Tipo = 'M' AND DotSeguridad_Actividad LIKE @p0", "Modificacion: Compra 5006,%80005%")) > 0)

        'Factura inexistente: no se carga
        frm = Carga("80005", "9999")
        Assert.Equal("No existe el documento", frm.ErrorProv.GetError(frm.txtFac))
    End Sub

    <Fact>
    Public Sub Borrar_compra_se_niega_si_viene_de_compras_o_tiene_pagos()
        Proveedor("80006", "85")
        Boton(Captura("80006", "5007", "1160"), 2)
        ' Setting the origin to 'COM' makes delete (button 4) refuse with a message instead of
        ' removing the invoice.
        Valor(modstrCnnBDDOT, "UPDATE DotDoc SET DotDoc_Erp = 'COM' WHERE DotDoc_Prv = @p0", "80006")
        Boton(Carga("80006", "5007"), 4)
        Assert.Contains("fué creado desde Compras", String.Join("|", Mensajes))

        Valor(modstrCnnBDDOT, "UPDATE DotDoc SET DotDoc_Erp = 'DOT' WHERE DotDoc_Prv = @p0", "80006")
        ' A Tip '1' row with the same provider and invoice number counts as an applied payment and
        ' also blocks the delete. The count of 2 shows that neither row was removed.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec) VALUES ('1800065007', '1', '80006', '5007', '20260310')")
        Boton(Carga("80006", "5007"), 4)
        Assert.Contains("tiene 1 pagos aplicados", String.Join("|", Mensajes))
        Assert.Equal(2L, CLng(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotDoc WHERE DotDoc_Prv = @p0", "80006")))

        Valor(modstrCnnBDDOT, "DELETE FROM DotDoc WHERE DotDoc_Tip = '1' AND DotDoc_Prv = @p0", "80006")
        ' With the payment removed and the origin back to 'DOT', the delete goes through. The Tip
        ' '0' row is gone and a type 'B' entry is logged.
        Boton(Carga("80006", "5007"), 4)
        Assert.Null(Doc("DotDoc_Cve", "80006", "5007"))
        Assert.True(CInt(Valor(modstrCnnBDDOT, "SELECT COUNT(*) FROM DotSeguridad WHERE DotSeguridad_Tipo = 'B' AND DotSeguridad_Actividad LIKE @p0", "Baja: Compra 5007,%80006%")) > 0)
    End Sub

    <Fact>
    Public Sub Consultar_facturas_devuelve_la_elegida_y_sin_eleccion_ninguna()
        Proveedor("80007", "85")
        ' 580 at 16% gives a base of 500, which is what the form shows once the invoice is chosen
        ' from the list.
        Boton(Captura("80007", "5008", "580"), 2)
        Dim frm As New frmDot_ManModCompras
        frm.Show()
        frm.txtPrv.Text = "80007"
        Dim intRenglones As Integer
        Dim strReporte As String = ""
        ' AlAbrir registers what to do when the given form opens. The menu click opens the list,
        ' the handler runs during that click, and its results are ready when PerformClick returns.
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              intRenglones = CType(frmC.grdDot.DataSource, DataView).Count
                                              ' The report handler is registered inside the list
                                              ' handler, so it catches the report opened by the
                                              ' list's button 6. It keeps the parameter text and
                                              ' closes the viewer so the list can go on.
                                              AlAbrir(Of frmDot_ImpReportes)(Sub(frmR)
                                                                                 strReporte = frmR.CrystalReportViewer1.txtParametros.Text
                                                                                 frmR.Close()
                                                                             End Sub)
                                              Boton(frmC, 6)
                                              ' Button 4 returns the selected row, which loads
                                              ' invoice 5008 with its total and base into the
                                              ' modification form.
                                              Boton(frmC, 4)
                                          End Sub)
        frm.mnuConDoc.PerformClick()
        Assert.Equal(1, intRenglones)
        Assert.StartsWith("cyrDocs", strReporte)
        Assert.Contains("Proveedor: 80007  PROVEEDOR 80007", strReporte)
        Assert.Equal({"5008", "580.00", "500.00"}, {frm.txtFac.Text, frm.txtTot.Text, frm.txtVa15.Text})

        'Cerrada sin elegir, no vuelve a cargar la factura anterior
        frm = New frmDot_ManModCompras
        frm.Show()
        frm.txtPrv.Text = "80007"
        ' Closing the list without a choice leaves the invoice box empty. The form then reports
        ' the empty invoice as missing rather than reloading 5008.
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC) frmC.Close())
        frm.mnuConDoc.PerformClick()
        Assert.Equal("", frm.txtFac.Text)
        Assert.Equal("No existe el documento", frm.ErrorProv.GetError(frm.txtFac))

        'Proveedor sin facturas: la lista vacía abre y cierra sin error
        Proveedor("80010", "85")
        frm = New frmDot_ManModCompras
        frm.Show()
        frm.txtPrv.Text = "80010"
        ' This provider has no DotDoc rows, so the list opens with a zero-row view. Closing it
        ' must not raise any message.
        AlAbrir(Of frmDot_ConsultarDocs)(Sub(frmC)
                                              intRenglones = CType(frmC.grdDot.DataSource, DataView).Count
                                              frmC.Close()
                                          End Sub)
        frm.mnuConDoc.PerformClick()
        Assert.Equal(0, intRenglones)
        Assert.Empty(Mensajes)
    End Sub

    <Fact>
    Public Sub Diot_del_mes_escribe_un_renglon_por_proveedor_imprime_y_lo_abre()
        'Pagos de marzo (la factura de 500 cuenta sólo por su pago): proveedor nacional (04) con actos al 16% y
        'retención, extranjero (05) de importación
        Proveedor("80008", "85")
        ' 80009 is a foreign third party (05) with country and nationality set. Only its DIOT line
        ' carries RFC, name, country and nationality in the later columns.
        Proveedor("80009", "85", "05", "US", "ESTADOUNIDENSE")
        Proveedor("80011", "85")
        ' 80011 has one March payment and one May payment. It gives the March grid a second 04/85
        ' row, and it is the filter target when 80008 comes first.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15) VALUES ('1800115012', '1', '80011', '5012', '20260312', 300), ('1800115013', '1', '80011', '5013', '20260512', 100)")
        ' The DIOT adds up Tip '1' payments. The base of 1000.40 is written as 1000 in the file,
        ' and the retention of 40 goes in its own column.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15, DotDoc_IvaRet) VALUES ('1800085009', '1', '80008', '5009', '20260310', 1000.40, 40)")
        ' This is a Tip '0' invoice, so its 500 stays out of the DIOT even though its date is in
        ' March.
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15, DotDoc_IvaRet) VALUES ('1800085010', '0', '80008', '5010', '20260320', 500, 0)")
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_VaIm15, DotDoc_VaImEx) VALUES ('1800095011', '1', '80009', '5011', '20260315', 2000, 300)")
        'Un pago de marzo de otro año no entra en la DIOT de 2026
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15) VALUES ('1800085017', '1', '80008', '5017', '20250310', 900)")
        'Pago de un proveedor que no está en OpePrv
        Proveedor("80012", "85")
        ' Proveedor first cleared the provider's DotDoc rows; deleting the catalog row then leaves
        ' a payment with no OpePrv row. The grid still lists that payment, with empty name, type,
        ' operation and RFC.
        Valor(modstrCnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = '80012'")
        Valor(modstrCnnBDDOT, "INSERT INTO DotDoc (DotDoc_Cve, DotDoc_Tip, DotDoc_Prv, DotDoc_Doc, DotDoc_Fec, DotDoc_Va15) VALUES ('1800125016', '1', '80012', '5016', '20260316', 700)")
        ' The Diot folder path is built from the first two characters of the current directory.
        ' strDir is kept so the directory can be set back after the editor runs.
        Dim strDir As String = CurDir()
        'Sin la carpeta del archivo, Exhibir archivo avisa que no existe
        If Directory.Exists(Path.Combine(Mid(strDir, 1, 2), "Diot")) Then Directory.Delete(Path.Combine(Mid(strDir, 1, 2), "Diot"), True)

        Dim frm As New frmDot_ConsultarDiot
        'El editor (programfiles\...\notepad.exe) se sustituye por uno que anota qué abrió y dónde
        Dim strPf As String = Path.Combine(Path.GetTempPath, "pf80008")
        ' strDirUti is private, so it is read through reflection. Its backslashes become slashes
        ' and it is joined under strPf to give the path where the form will look for the editor.
        Dim strEditor As String = strPf & frm.GetType.GetField("strDirUti", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm).Replace("\", "/") & "/notepad.exe"
        Directory.CreateDirectory(Path.GetDirectoryName(strEditor))
        File.WriteAllText(strEditor, "#!/bin/sh" & vbLf & "echo ""$1 $(pwd)"" > " & strPf & "/abierto" & vbLf)
        Process.Start("chmod", "+x """ & strEditor & """").WaitForExit()
        ' Pointing programfiles at strPf makes the form resolve the editor under the temporary
        ' folder.
        Environment.SetEnvironmentVariable("programfiles", strPf)
        frm.Show()
        ' Index 2 selects March, as the report's "Mes: Marzo" confirms, and index 4 selects May.
        ' 80008 appears once even though it also has an invoice.
        frm.cmbMes.SelectedIndex = 2
        Assert.Equal(2, CType(frm.grdDot.DataSource, DataView).Table.Select("aPrv IN ('80008', '80009')").Length)
        Dim rowSinPrv As DataRow = CType(frm.grdDot.DataSource, DataView).Table.Select("aPrv = '80012'")(0)
        ' The provider missing from OpePrv still gets a row, with all four catalog fields empty.
        Assert.Equal({"", "", "", ""}, {rowSinPrv("aNom").ToString, rowSinPrv("aTte").ToString, rowSinPrv("aTop").ToString, rowSinPrv("aRfc").ToString})
        Boton(frm, 14)
        ' Opening the file runs the editor from the Diot folder, so the current directory is set
        ' back after each press of button 14.
        ChDir(strDir)
        Assert.Contains("No existe el reporte..Diot.txt", Mensajes)
        'Con el último renglón marcado, mayo (un renglón) y el clic en él no fallan
        Clic(frm.grdDot, CType(frm.grdDot.DataSource, DataView).Count - 1)
        frm.cmbMes.SelectedIndex = 4
        Clic(frm.grdDot, 0)
        frm.cmbMes.SelectedIndex = 2
        frm.txtArch.Text = "DiotPrueba"
        ' Button 12 writes txtArch plus ".txt" into the Diot folder. Each line is one provider,
        ' with fields separated by "|" and ending in "|".
        Boton(frm, 12)
        Dim strLineas() As String = File.ReadAllLines(Path.Combine(Mid(strDir, 1, 2), "Diot", "DiotPrueba.txt"))
        Assert.Contains(String.Join("|", {"04", "85", "RFC80008", "", "", "", "", "1000", "", "", "", "", "", "", "", "", "", "", "40", ""}) & "|", strLineas)
        Assert.Contains(String.Join("|", {"05", "85", "", "RFC80009", "PROVEEDOR 80009", "US", "ESTADOUNIDENSE", "", "", "", "", "2000", "", "", "", "300", "", "", "", ""}) & "|", strLineas)
        'Con el filtro por nombre, el archivo lleva sólo al proveedor filtrado (uno que no es el primer renglón)
        Dim strFiltrado As String = If(CType(frm.grdDot.DataSource, DataView).Table.Rows(0)("aPrv").ToString = "80008", "80011", "80008")
        frm.txtNombre.Text = "PROVEEDOR " & strFiltrado
        Boton(frm, 12)
        strLineas = File.ReadAllLines(Path.Combine(Mid(strDir, 1, 2), "Diot", "DiotPrueba.txt"))
        Assert.Single(strLineas)
        Assert.StartsWith("04|85|RFC" & strFiltrado & "|", strLineas(0))

        Dim strReporte As String = ""
        AlAbrir(Of frmDot_ImpReportes)(Sub(frmR)
                                           strReporte = frmR.CrystalReportViewer1.txtParametros.Text
                                           frmR.Close()
                                       End Sub)
        Boton(frm, 6)
        Assert.StartsWith("cyrDiot", strReporte)
        Assert.Contains("Mes: Marzo", strReporte)

        ' Now that the file exists, button 14 opens it. The editor receives the bare file name and
        ' runs inside the Diot folder, which is what "abierto" records.
        Boton(frm, 14)
        ChDir(strDir)
        Assert.Equal("DiotPrueba.txt " & Path.Combine(Mid(strDir, 1, 2), "Diot"), File.ReadAllText(Path.Combine(strPf, "abierto")).Trim)
    End Sub
End Class
