' Saves and reloads a supplier payment document in the DotDoc table, and works out how much of it
' is still unpaid. Leer_Doc looks up the row for the supplier and invoice in the text boxes and
' sets bolExisteDoc. Leer_Fac reruns that same query from strDoc to load the date and amounts into
' form-level fields and to derive decTotTot. Calcular_Pagos sums the matching payment rows that
' Carga_Pagos loads from vwPag and shows the total, the amount paid and the balance.
' Proceso_Grabar writes the same amount fields back, running an UPDATE when bolExisteDoc is True
' and an INSERT otherwise, then logs the action through Registra_seguridad. Each value is put into
' the SQL text through PreparaStr.
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxStringNup
Imports ControlTextBoxDecimal

Partial Public Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the current amount fields as a DotDoc row of type "1". Whether it updates or inserts
    ''' depends only on bolExisteDoc, so Leer_Doc or Leer_Fac must have run for the same supplier
    ''' and invoice before this is called.
    ''' </summary>
    Private Sub Proceso_Grabar()
        strTip = "1"
        ' The insert key joins type, supplier and invoice with no separator. For example, type
        ' "1", supplier "P01" and invoice "123" give "1P01123". Only the INSERT writes it; the
        ' UPDATE leaves the key as it was.
        strClave = strTip & txtPrv.Text.Trim() & txtFac.Text.Trim()
        ' The picker text is parsed back to a date and stored as an eight-digit string of year,
        ' month and day, with month and day zero-padded.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        ' When chkDev is checked, the whole tax total moves into decIvaDevDsc and the 15 and 10
        ' rate tax fields, local and import, are set to zero. decIvaTot itself is not changed, and
        ' the IvaNa local fields, 0 rate and exempt fields keep their values. Example: Iva15 150,
        ' Iva10 20 and other tax fields 0 save as IvaDevDsc 170 and IvaTot 170, with Iva15 and
        ' Iva10 saved as 0.
        If chkDev.Checked = True Then ' INICIO ACTUALIZACION 1.1.7.6 29/06/2011
            decIvaDevDsc = decIvaTot
            decIva15 = 0
            decIva10 = 0
            decIvaIm15 = 0
            decIvaNaIm15 = 0
            decIvaIm10 = 0
            decIvaNaIm10 = 0
        End If      ' FIN ACTUALIZACION 1.1.7.6 29/06/2011

        Try

            ' The UPDATE rewrites supplier, invoice, date and the amount columns, but not the key
            ' or the type. It finds the row by modIntCon, not by supplier and invoice.
            If bolExisteDoc = True Then
                strDot = "UPDATE DotDoc SET " &
                         "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim()) & " ," &
                         "DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim()) & " ," &
                         "DotDoc_Fec = " & PreparaStr(strFechaG) & " ," &
                         "DotDoc_Ded = " & PreparaStr(decDed) & " ," &
                         "DotDoc_Va15 = " & PreparaStr(decVa15) & " ," &
                         "DotDoc_Iva15 = " & PreparaStr(decIva15) & " ," &
                         "DotDoc_IvaNa15 = " & PreparaStr(decIvaNa15) & " ," &
                         "DotDoc_Va10 = " & PreparaStr(decVa10) & " ," &
                         "DotDoc_Iva10 = " & PreparaStr(decIva10) & " ," &
                         "DotDoc_IvaNa10 = " & PreparaStr(decIvaNa10) & " ," &
                         "DotDoc_Va0 = " & PreparaStr(decVa0) & " ," &
                         "DotDoc_Iva0 = " & PreparaStr(decIva0) & " ," &
                         "DotDoc_IvaNa0 = " & PreparaStr(decIvaNa0) & " ," &
                         "DotDoc_VaEx = " & PreparaStr(decVaEx) & " ," &
                         "DotDoc_IvaEx = " & PreparaStr(decIvaEx) & " ," &
                         "DotDoc_IvaNaEx = " & PreparaStr(decIvaNaEx) & " ," &
                         "DotDoc_VaTot = " & PreparaStr(decVaTot) & " ," &
                         "DotDoc_IvaTot = " & PreparaStr(decIvaTot) & " ," &
                         "DotDoc_IvaNaTot = " & PreparaStr(decIvaNaTot) & " ," & 'ACTUALIZACION 1.1.7.6
                         "DotDoc_IvaRet = " & PreparaStr(decIvaRet) & " ," &
                         "DotDoc_OtrRet = " & PreparaStr(decOtrRet) & " ," &
                         "DotDoc_VaIm15 = " & PreparaStr(decVaIm15) & " ," &
                         "DotDoc_IvaIm15 = " & PreparaStr(decIvaIm15) & " ," &
                         "DotDoc_IvaNaIm15 = " & PreparaStr(decIvaNaIm15) & " ," &
                         "DotDoc_VaIm10 = " & PreparaStr(decVaIm10) & " ," &
                         "DotDoc_IvaIm10 = " & PreparaStr(decIvaIm10) & " ," &
                         "DotDoc_IvaNaIm10 = " & PreparaStr(decIvaNaIm10) & " ," &
                         "DotDoc_VaIm0 = " & PreparaStr(decVaIm0) & " ," &
                         "DotDoc_IvaIm0 = " & PreparaStr(decIvaIm0) & " ," &
                         "DotDoc_IvaNaIm0 = " & PreparaStr(decIvaNaIm0) & " ," &
                         "DotDoc_VaImEx = " & PreparaStr(decVaImEx) & " ," &
                         "DotDoc_IvaImEx = " & PreparaStr(decIvaImEx) & " ," &
                         "DotDoc_IvaNaImEx = " & PreparaStr(decIvaNaImEx) & " ," &
                         "DotDoc_VaImTot = " & PreparaStr(decVaImTot) & " ," &
                         "DotDoc_IvaImTot = " & PreparaStr(decIvaImTot) & " ," &
                         "DotDoc_IvaNaImTot = " & PreparaStr(decIvaNaImTot) & " ," & 'FIN ACTUALIZACION 1.1.7.6
                         "DotDoc_IvaDevDsc = " & PreparaStr(decIvaDevDsc) & " " & 'ACTUALIZACION 1.1.7.6 29/06/2011
                         "WHERE DotDoc_Con = " & PreparaStr(modIntCon)

                ' The command is placed on dapDot and the SQL text copied to strDatos before
                ' Actualiza_datos is called. bolError is checked after that call returns.
                dapDot.UpdateCommand = New SqlCommand(strDot, cnnBDDot)
                strDatos = strDot
                Actualiza_datos()
                Beep()


                ' strTipo and strActividad must be set before Registra_seguridad, which takes no
                ' arguments. The activity text combines invoice, picker date in short date form,
                ' supplier code and the supplier name label.
                strTipo = "M" : strActividad = "Modificacion: Pago " & txtFac.Text.Trim() & ", " & dtpFec.Value.ToShortDateString() & ", " & txtPrv.Text.Trim() & "  " & lblNomPrv.Text.Trim()
                If bolError = False Then Registra_seguridad()
            Else
                ' VALUES has no column list, so its order must match the DotDoc column order
                ' exactly: key, type, supplier, invoice, date, decDed, the amounts, decIvaDevDsc,
                ' the constant "DOT" and strCvePol. Leer_Fac reads columns by these same
                ' positions; for example, position 6 is decVa15 and position 39 is the "DOT" value
                ' that it reads into strErp.
                strDot = "INSERT INTO DotDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr(strTip) & "," & PreparaStr(txtPrv.Text.Trim()) & "," & PreparaStr(txtFac.Text.Trim()) & "," & PreparaStr(strFechaG) & "," &
                          PreparaStr(decDed) & "," &
                          PreparaStr(decVa15) & "," &
                          PreparaStr(decIva15) & "," &
                          PreparaStr(decIvaNa15) & "," &
                          PreparaStr(decVa10) & "," &
                          PreparaStr(decIva10) & "," &
                          PreparaStr(decIvaNa10) & "," &
                          PreparaStr(decVa0) & "," &
                        PreparaStr(decIva0) & "," &
                        PreparaStr(decIvaNa0) & "," &
                        PreparaStr(decVaEx) & "," &
                        PreparaStr(decIvaEx) & "," &
                        PreparaStr(decIvaNaEx) & "," &
                        PreparaStr(decVaTot) & "," &
                        PreparaStr(decIvaTot) & "," &
                        PreparaStr(decIvaNaTot) & "," & 'ACTUALIZACION 1.1.7.5
                        PreparaStr(decIvaRet) & "," &
                        PreparaStr(decOtrRet) & "," &
                        PreparaStr(decVaIm15) & "," &
                        PreparaStr(decIvaIm15) & "," &
                        PreparaStr(decIvaNaIm15) & "," &
                        PreparaStr(decVaIm10) & "," &
                        PreparaStr(decIvaIm10) & "," &
                        PreparaStr(decIvaNaIm10) & "," &
                         PreparaStr(decVaIm0) & "," &
                         PreparaStr(decIvaIm0) & "," &
                         PreparaStr(decIvaNaIm0) & "," &
                         PreparaStr(decVaImEx) & "," &
                         PreparaStr(decIvaImEx) & "," &
                         PreparaStr(decIvaNaImEx) & "," &
                         PreparaStr(decVaImTot) & "," &
                         PreparaStr(decIvaImTot) & "," &
                         PreparaStr(decIvaNaImTot) & "," & 'FIN ACTUALIZACION 1.1.7.5
                         PreparaStr(decIvaDevDsc) & "," & 'ACTUALIZACION 1.1.7.6 29/06/2011
                         PreparaStr("DOT") & "," &
                         PreparaStr(strCvePol) & ")"

                dapDot.InsertCommand = New SqlCommand(strDot, cnnBDDot)
                strDatos = strDot
                Actualiza_datos()
                Beep()
                ' Same logging as the update path, but with type "A" and an "Alta" activity text.
                strTipo = "A" : strActividad = "Alta: Pago " & txtFac.Text.Trim() & ", " & dtpFec.Value.ToShortDateString() & ", " & txtPrv.Text.Trim() & "  " & lblNomPrv.Text.Trim()
                If bolError = False Then Registra_seguridad()


            End If

        Catch ex As Exception
            ' Any exception while building or running the statement is shown in a message box and
            ' not rethrown, so a caller cannot tell from this method that the save failed.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' dapDot is disposed after each save, whichever branch ran.
            dapDot.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the payment table and shows the document total, the amount paid and the balance.
    ''' decTotTot must already hold the document total as Leer_Fac computes it; this method only
    ''' reads it.
    ''' </summary>
    Private Sub Calcular_Pagos()

        Carga_Pagos()

        strClavePrv = txtPrv.Text.Trim()
        strClaveDoc = txtFac.Text.Trim()

        ' Both filters use DataTable expression syntax on the vwPag columns aPrv and aDoc, with
        ' the values quoted through PreparaStr.
        strFilPrv = "(aPrv = " & PreparaStr(strClavePrv) & ")"
        strFilDoc = "(aDoc = " & PreparaStr(strClaveDoc) & ")"

        strFiltro = strFilPrv & " AND " & strFilDoc


        Try
            ' Compute returns DBNull when no row matches, and CDec of DBNull throws, so the catch
            ' turns "no payments" into 0. It also gives 0 if datCdx is Nothing because loading
            ' failed.
            decPag = CDec(datCdx.Compute("SUM(aTotal)", (strFiltro)))
        Catch ex As Exception
            decPag = 0
        End Try

        ' Example: decTotTot 1125.00 with payments of 400.00 and 225.00 gives decPag 625.00 and a
        ' balance of 500.00. Payments above the total give a negative balance.
        decSal = decTotTot - decPag

        ' "#,##0.00" groups thousands and keeps two decimals, so 1125.5 shows as 1,125.50 using
        ' the current culture's separators.
        lblImp.Text = Format(decTotTot, "#,##0.00")
        lblPag.Text = Format(decPag, "#,##0.00")
        lblSal.Text = Format(decSal, "#,##0.00")

    End Sub
    ''' <summary>
    ''' Loads the whole vwPag view into datCdx with no filter; Calcular_Pagos then filters it in
    ''' memory. On failure the message is shown and datCdx keeps whatever it held before.
    ''' </summary>
    Private Sub Carga_Pagos()

        Try
            ' The connection string is set again on each call because the Finally block closes and
            ' disposes this same connection object at the end of every call.
            cnnBDCdx.ConnectionString = modstrCnnBDDOT
            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwPag "

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")


        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString)
        Finally
            ' datCdx still refers to the filled table after the adapter and DataSet are disposed
            ' here, and Calcular_Pagos reads it afterwards.
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Checks whether a DotDoc row exists for the supplier and invoice in the text boxes with type
    ''' strTip, setting bolExisteDoc for Proceso_Grabar. It also leaves the query text in strDoc,
    ''' which Leer_Fac reruns.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            ' The flag is reset first, so an error or no match leaves it False, which sends
            ' Proceso_Grabar down the INSERT path.
            bolExisteDoc = False
            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT
            cnnBDDotDoc.Open()
            ' strTip is used with whatever value it holds at this point; Proceso_Grabar assigns
            ' "1".
            strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim()) & " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim()) & " AND DotDoc_Tip = " & PreparaStr(strTip)

            cmdDoc = New SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader()

            ' Only the existence of a row matters here; no column values are read.
            If darDoc.HasRows = True Then
                If darDoc.Read() Then
                    bolExisteDoc = True

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally

            ' cmdDoc and darDoc are checked for Nothing because an Open failure on the first call
            ' reaches this block before either is assigned. The reader is closed before the
            ' connection.
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the date and amounts of the document by running strDoc as Leer_Doc left it. Leer_Doc must
    ''' therefore run first for the same supplier and invoice.
    ''' </summary>
    Private Sub Leer_Fac()
        Try
            ' bolExisteDoc becomes True only after a full successful read, so a missing row or an
            ' error outside the per-column guards leaves it False.
            bolExisteDoc = False
            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT
            cnnBDDotDoc.Open()

            cmdDoc = New SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader()

            If darDoc.HasRows = True Then
                If darDoc.Read() Then

                    Try
                        ' Columns are read by ordinal, following the INSERT order. Ordinal 4 is
                        ' the date, 6 to 17 the local amounts, 21 and 22 the retentions, 23 to 34
                        ' the import amounts and 39 the text written as "DOT". Column 5 and the
                        ' stored totals at 18 to 20 are not read; the totals are recomputed below.
                        ' Each read has its own guard, so a NULL or a wrong type sets only that
                        ' value to a default: today for the date, 0 for amounts.
                        dtpFec.Value = CDate(darDoc.GetDateTime(4))
                    Catch ex As Exception
                        dtpFec.Value = CDate(Today.Date)
                    End Try
                    Try
                        decVa15 = darDoc.GetDecimal(6)
                    Catch ex As Exception
                        decVa15 = 0
                    End Try
                    Try
                        decIva15 = darDoc.GetDecimal(7)
                    Catch ex As Exception
                        decIva15 = 0
                    End Try
                    Try
                        decIvaNa15 = darDoc.GetDecimal(8)
                    Catch ex As Exception
                        decIvaNa15 = 0
                    End Try
                    Try
                        decVa10 = darDoc.GetDecimal(9)

                    Catch ex As Exception
                        decVa10 = 0
                    End Try
                    Try
                        decIva10 = darDoc.GetDecimal(10)
                    Catch ex As Exception
                        decIva10 = 0
                    End Try
                    Try
                        decIvaNa10 = darDoc.GetDecimal(11)
                    Catch ex As Exception
                        decIvaNa10 = 0
                    End Try
                    Try
                        decVa0 = darDoc.GetDecimal(12)
                    Catch ex As Exception
                        decVa0 = 0
                    End Try
                    Try
                        decIva0 = darDoc.GetDecimal(13)
                    Catch ex As Exception
                        decIva0 = 0
                    End Try
                    Try
                        decIvaNa0 = darDoc.GetDecimal(14)
                    Catch ex As Exception
                        decIvaNa0 = 0
                    End Try
                    Try
                        decVaEx = darDoc.GetDecimal(15)
                    Catch ex As Exception
                        decVaEx = 0
                    End Try
                    Try
                        decIvaEx = darDoc.GetDecimal(16)
                    Catch ex As Exception
                        decIvaEx = 0
                    End Try
                    Try
                        decIvaNaEx = darDoc.GetDecimal(17)
                    Catch ex As Exception
                        decIvaNaEx = 0
                    End Try


                    ' Import columns are loaded only when strTipTer is "05". Otherwise the import
                    ' fields are not touched and keep their earlier values.
                    If strTipTer = "05" Then
                        Try
                            decVaIm15 = darDoc.GetDecimal(23)
                        Catch ex As Exception
                            decVaIm15 = 0
                        End Try
                        Try
                            decIvaIm15 = darDoc.GetDecimal(24)
                        Catch ex As Exception
                            decIvaIm15 = 0
                        End Try
                        Try
                            decIvaNaIm15 = darDoc.GetDecimal(25)
                        Catch ex As Exception
                            decIvaNaIm15 = 0
                        End Try
                        Try
                            decVaIm10 = darDoc.GetDecimal(26)
                        Catch ex As Exception
                            decVaIm10 = 0
                        End Try
                        Try
                            decIvaIm10 = darDoc.GetDecimal(27)
                        Catch ex As Exception
                            decIvaIm10 = 0
                        End Try
                        Try
                            decIvaNaIm10 = darDoc.GetDecimal(28)
                        Catch ex As Exception
                            decIvaNaIm10 = 0
                        End Try
                        Try
                            decVaIm0 = darDoc.GetDecimal(29)
                        Catch ex As Exception
                            decVaIm0 = 0
                        End Try
                        Try
                            decIvaIm0 = darDoc.GetDecimal(30)
                        Catch ex As Exception
                            decIvaIm0 = 0
                        End Try
                        Try
                            decIvaNaIm0 = darDoc.GetDecimal(31)
                        Catch ex As Exception
                            decIvaNaIm0 = 0
                        End Try
                        Try
                            decVaImEx = darDoc.GetDecimal(32)
                        Catch ex As Exception
                            decVaImEx = 0
                        End Try
                        Try
                            decIvaImEx = darDoc.GetDecimal(33)
                        Catch ex As Exception
                            decIvaImEx = 0
                        End Try
                        Try
                            decIvaNaImEx = darDoc.GetDecimal(34)
                        Catch ex As Exception
                            decIvaNaImEx = 0
                        End Try

                    End If

                    Try
                        decIvaRet = darDoc.GetDecimal(21)
                    Catch ex As Exception
                        decIvaRet = 0
                    End Try
                    Try
                        decOtrRet = darDoc.GetDecimal(22)
                    Catch ex As Exception
                        decOtrRet = 0
                    End Try
                    Try
                        strErp = darDoc.GetString(39)
                    Catch ex As Exception
                        strErp = ""
                    End Try
                    ' The totals come from the import breakdown when strTipTer is "05" and from
                    ' the local breakdown otherwise; the two sets are never mixed.
                    If strTipTer = "05" Then
                        decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
                        decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
                        decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
                    Else
                        decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
                        decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
                        decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
                    End If
                    ' Example: decVa15 1000, decIva15 150, decIvaNa15 0, decIvaRet 15 and
                    ' decOtrRet 10 give decVaTot 1000, decIvaTot 150 and decTotTot 1000 + 150 + 0
                    ' - 15 - 10 = 1125. This is the figure Calcular_Pagos compares with the
                    ' payments.
                    decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet

                    ' bolSel holds four flags checked against the 15, 10, 0 and exempt bases in
                    ' that order. All four are cleared before any is set.
                    For intI = 0 To 3
                        bolSel(intI) = False
                    Next

                    ' A positive 15 base sets only flag 0. Otherwise a positive 10 base sets flag
                    ' 1; then, only if the 0 base is also positive, flag 2 is set, plus flag 3 or
                    ' flag 0 depending on the exempt base. For example, bases 0, 200, 50, 0 set
                    ' flags 1, 2 and 0, while 0, 0, 50, 80 set none. The Else branch applies the
                    ' same rule to the local bases.
                    If strTipTer = "05" Then

                        If decVaIm15 > 0 Then
                            bolSel(0) = True
                        ElseIf decVaIm10 > 0 Then
                            bolSel(1) = True
                            If decVaIm0 > 0 Then
                                bolSel(2) = True
                                If decVaImEx > 0 Then
                                    bolSel(3) = True
                                Else
                                    bolSel(0) = True
                                End If
                            End If
                        End If
                    Else
                        If decVa15 > 0 Then
                            bolSel(0) = True
                        ElseIf decVa10 > 0 Then
                            bolSel(1) = True
                            If decVa0 > 0 Then
                                bolSel(2) = True
                                If decVaEx > 0 Then
                                    bolSel(3) = True
                                Else
                                    bolSel(0) = True
                                End If
                            End If
                        End If
                    End If


                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            ' Errors outside the per-column guards, such as an open or query failure, are shown
            ' and leave bolExisteDoc False.
            MessageBox.Show(ex.Message.ToString)
        Finally

            ' The command and adapter are disposed, the reader closed and the connection closed
            ' and disposed. The next Leer_Doc or Leer_Fac call therefore starts by assigning the
            ' connection string again.
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub
End Class
