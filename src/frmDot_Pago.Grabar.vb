Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the DotDoc key, sends one SQL statement to Actualiza_datos through strDatos, and then
    ''' records the action with Registra_seguridad. The amount fields must already be loaded,
    ''' because every dec* field is written exactly as it stands.
    ''' </summary>
    Private Sub Proceso_Grabar()
        ' strTip is both the first character of strClave and the second value in the INSERT.
        ' Leer_Doc also filters on it, so it reads whatever value was last set here.
        strTip = "1"
        ' The key is the type, the provider and the document joined with no separator. For
        ' example, "1" with provider "A12" and document "F7" gives "1A12F7".
        strClave = strTip & txtPrv.Text.Trim & txtFac.Text.Trim
        ' CDate parses the picker's text, and Format turns it into an eight-digit year-month-day
        ' string. That string is what goes into DotDoc_Fec.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        bolExisteDoc = False

        ' For a return, the whole IVA total moves to decIvaDevDsc and the per-rate IVA fields are
        ' zeroed before they are written. decIvaTot itself is kept. For example, decIvaTot 150
        ' stores 150 in DotDoc_IvaDevDsc and 0 in DotDoc_Iva15 and DotDoc_IvaIm15.
        If chkDev.Checked = True Then
            decIvaDevDsc = decIvaTot
            decIva15 = 0
            decIva10 = 0
            decIvaIm15 = 0
            decIvaNaIm15 = 0
            decIvaIm10 = 0
            decIvaNaIm10 = 0
        End If

        Try
            ' The UPDATE rewrites every amount column of the row whose DotDoc_Cve equals strClave.
            ' It leaves the key, the type and the last two INSERT values unchanged.
            If bolExisteDoc = True Then
                strDot = "UPDATE DotDoc SET " & _
                "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) & "" & _
                " ,DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim) & "" & _
                " ,DotDoc_Fec = " & PreparaStr(strFechaG) & "" & _
                " ,DotDoc_Ded = " & PreparaStr(decDed) & "" & _
                " ,DotDoc_Va15 = " & PreparaStr(decVa15) & "" & _
                " ,DotDoc_Iva15 = " & PreparaStr(decIva15) & "" & _
                " ,DotDoc_IvaNa15 = " & PreparaStr(decIvaNa15) & "" & _
                " ,DotDoc_Va10 = " & PreparaStr(decVa10) & "" & _
                " ,DotDoc_Iva10 = " & PreparaStr(decIva10) & "" & _
                " ,DotDoc_IvaNa10 = " & PreparaStr(decIvaNa10) & "" & _
                " ,DotDoc_Va0 = " & PreparaStr(decVa0) & "" & _
                " ,DotDoc_Iva0 = " & PreparaStr(decIva0) & "" & _
                " ,DotDoc_IvaNa0 = " & PreparaStr(decIvaNa0) & "" & _
                " ,DotDoc_VaEx = " & PreparaStr(decVaEx) & "" & _
                " ,DotDoc_IvaEx = " & PreparaStr(decIvaEx) & "" & _
                " ,DotDoc_IvaNaEx = " & PreparaStr(decIvaNaEx) & "" & _
                " ,DotDoc_VaTot = " & PreparaStr(decVaTot) & "" & _
                " ,DotDoc_IvaTot = " & PreparaStr(decIvaTot) & "" & _
                " ,DotDoc_IvaNaTot = " & PreparaStr(decIvaNaTot) & "" & _
                " ,DotDoc_IvaRet = " & PreparaStr(decIvaRet) & "" & _
                " ,DotDoc_OtrRet = " & PreparaStr(decOtrRet) & "" & _
                " ,DotDoc_VaIm15 = " & PreparaStr(decVaIm15) & "" & _
                " ,DotDoc_IvaIm15 = " & PreparaStr(decIvaIm15) & "" & _
                " ,DotDoc_IvaNaIm15 = " & PreparaStr(decIvaNaIm15) & "" & _
                " ,DotDoc_VaIm10 = " & PreparaStr(decVaIm10) & "" & _
                " ,DotDoc_IvaIm10 = " & PreparaStr(decIvaIm10) & "" & _
                " ,DotDoc_IvaNaIm10 = " & PreparaStr(decIvaNaIm10) & "" & _
                " ,DotDoc_VaIm0 = " & PreparaStr(decVaIm0) & "" & _
                " ,DotDoc_IvaIm0 = " & PreparaStr(decIvaIm0) & "" & _
                " ,DotDoc_IvaNaIm0 = " & PreparaStr(decIvaNaIm0) & "" & _
                " ,DotDoc_VaImEx = " & PreparaStr(decVaImEx) & "" & _
                " ,DotDoc_IvaImEx = " & PreparaStr(decIvaImEx) & "" & _
                " ,DotDoc_IvaNaImEx = " & PreparaStr(decIvaNaImEx) & "" & _
                " ,DotDoc_VaImTot = " & PreparaStr(decVaImTot) & "" & _
                " ,DotDoc_IvaImTot = " & PreparaStr(decIvaImTot) & "" & _
                " ,DotDoc_IvaNaImTot = " & PreparaStr(decIvaNaImTot) & "" & _
                " ,DotDoc_IvaDevDsc = " & PreparaStr(decIvaDevDsc) & "" & _
                " WHERE DotDoc_Cve = " & PreparaStr(strClave)

                ' The statement is attached to dapDot and also copied to strDatos before
                ' Actualiza_datos runs. strDatos is the copy that Actualiza_datos receives.
                dapDot.UpdateCommand = New SqlClient.SqlCommand(strDot, cnnBDDot)
                strDatos = strDot
                Actualiza_datos()
                Beep()

                ' strTipo and strActividad must be set before Registra_seguridad. They describe
                ' the change, using "M" for an update, with the document, date, provider code and
                ' provider name.
                strTipo = "M"
                strActividad = "Modificacion: Pago " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
                ' The audit entry is skipped whenever bolError is set. Exit Sub prevents the
                ' INSERT below from also running for the same key.
                If bolError = False Then Registra_seguridad()
                Exit Sub
            End If

            ' The INSERT has no column list, so this value order must match the column order of
            ' DotDoc. Leer_Fac reads columns by the same positions: key 0, type 1, provider 2,
            ' document 3, date 4, decDed 5, decVa15 6, decIvaRet 21, decOtrRet 22, decVaIm15 23
            ' and decIvaNaImEx 34. After decIvaDevDsc come the literal "DOT" and strCvePol.
            strDot = "INSERT INTO DotDoc VALUES (" & _
            PreparaStr(strClave) & "," & _
            PreparaStr(strTip) & "," & _
            PreparaStr(txtPrv.Text.Trim) & "," & _
            PreparaStr(txtFac.Text.Trim) & "," & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr(decDed) & "," & _
            PreparaStr(decVa15) & "," & _
            PreparaStr(decIva15) & "," & _
            PreparaStr(decIvaNa15) & "," & _
            PreparaStr(decVa10) & "," & _
            PreparaStr(decIva10) & "," & _
            PreparaStr(decIvaNa10) & "," & _
            PreparaStr(decVa0) & "," & _
            PreparaStr(decIva0) & "," & _
            PreparaStr(decIvaNa0) & "," & _
            PreparaStr(decVaEx) & "," & _
            PreparaStr(decIvaEx) & "," & _
            PreparaStr(decIvaNaEx) & "," & _
            PreparaStr(decVaTot) & "," & _
            PreparaStr(decIvaTot) & "," & _
            PreparaStr(decIvaNaTot) & "," & _
            PreparaStr(decIvaRet) & "," & _
            PreparaStr(decOtrRet) & "," & _
            PreparaStr(decVaIm15) & "," & _
            PreparaStr(decIvaIm15) & "," & _
            PreparaStr(decIvaNaIm15) & "," & _
            PreparaStr(decVaIm10) & "," & _
            PreparaStr(decIvaIm10) & "," & _
            PreparaStr(decIvaNaIm10) & "," & _
            PreparaStr(decVaIm0) & "," & _
            PreparaStr(decIvaIm0) & "," & _
            PreparaStr(decIvaNaIm0) & "," & _
            PreparaStr(decVaImEx) & "," & _
            PreparaStr(decIvaImEx) & "," & _
            PreparaStr(decIvaNaImEx) & "," & _
            PreparaStr(decVaImTot) & "," & _
            PreparaStr(decIvaImTot) & "," & _
            PreparaStr(decIvaNaImTot) & "," & _
            PreparaStr(decIvaDevDsc) & "," & _
            PreparaStr("DOT") & "," & _
            PreparaStr(strCvePol) & ")"

            ' This follows the same hand-off as the update path. The command goes on dapDot and
            ' the text goes to strDatos for Actualiza_datos.
            dapDot.InsertCommand = New SqlClient.SqlCommand(strDot, cnnBDDot)
            strDatos = strDot
            Actualiza_datos()
            Beep()

            ' "A" marks a new record in the security log. The activity text is built the same way
            ' as for a modification.
            strTipo = "A"
            strActividad = "Alta: Pago " & txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
            If bolError = False Then Registra_seguridad()
            Exit Sub

        Catch ex As Exception
            ' Any failure while building or sending the statement only produces a message box. No
            ' audit entry is written, because Registra_seguridad is never reached.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs even after either Exit Sub, so dapDot is disposed on every
            ' path out of the method.
            dapDot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works out the outstanding balance of the current document. It reloads all payments, sums
    ''' those for this provider and document, and subtracts the sum from decTotTot. decTotTot comes
    ''' from Leer_Fac, so Leer_Fac must run first for the figures to match the current record.
    ''' </summary>
    Private Sub Calcular_Pagos()
        Carga_Pagos()
        strClavePrv = txtPrv.Text.Trim
        strClaveDoc = txtFac.Text.Trim
        ' The two filters use DataTable expression syntax on the view's aPrv and aDoc columns.
        ' PreparaStr supplies the quoting around the values.
        strFilPrv = "(aPrv = " & PreparaStr(strClavePrv) & ")"
        strFilDoc = "(aDoc = " & PreparaStr(strClaveDoc) & ")"
        strFiltro = strFilPrv & " AND " & strFilDoc
        Try
            ' Compute returns DBNull when no payment rows match, and CDec then throws. The Catch
            ' turns that into 0. It also gives 0 if Carga_Pagos failed and left datCdx unusable.
            ' For example, a document with no payments shows paid 0.00 and a balance equal to
            ' decTotTot.
            decPag = CDec(datCdx.Compute("SUM(aTotal)", strFiltro))
        Catch ex As Exception
            decPag = 0
        End Try
        ' For example, a total of 1,150.00 with payments of 400.00 gives a balance of 750.00. That
        ' value goes into both lblSal and txtTot, so the next payment defaults to the remaining
        ' amount.
        decSal = decTotTot - decPag
        ' The "#,##0.00" format always shows two decimals and group separators, so 1234.5 becomes
        ' 1,234.50 in the current culture's symbols.
        lblImp.Text = Format(decTotTot, "#,##0.00")
        lblPag.Text = Format(decPag, "#,##0.00")
        lblSal.Text = Format(decSal, "#,##0.00")
        txtTot.Text = Format(decSal, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Loads the whole vwPag view into datCdx. Calcular_Pagos then filters and sums it in memory,
    ''' so no filtering happens in the SQL.
    ''' </summary>
    Private Sub Carga_Pagos()
        Try
            ' The connection string is reassigned on every call, which lets the same connection
            ' object be reopened after the previous call's Close and Dispose.
            cnnBDCdx.ConnectionString = modstrCnnBDDOT

            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwPag "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            ' A new DataSet on each call ensures rows from an earlier load are not added to those
            ' of this one.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            ' datCdx keeps its reference to the filled table after the Finally block disposes the
            ' DataSet and closes the connection.
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc to True only when DotDoc has at least one row with this provider, document
    ''' and the current strTip. It reads no amounts.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            ' The flag is cleared first, so any failure below leaves it False.
            bolExisteDoc = False

            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT

            cnnBDDotDoc.Open()
            strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) & " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim) & " AND DotDoc_Tip = " & PreparaStr(strTip)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            ' dapDoc only receives a command here. The existence check itself is done through
            ' cmdDoc and its reader.
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Both cmdDoc and darDoc are checked for Nothing, because the Try can fail before
            ' either is created. The reader is closed before the connection.
            If cmdDoc IsNot Nothing Then cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the amounts of the DotDoc row whose key equals strClave into the dec* fields, then
    ''' derives the totals, decTotTot and the bolSel flags from them. strClave must be built
    ''' beforehand, as Proceso_Grabar does.
    ''' </summary>
    Private Sub Leer_Fac()
        Try
            bolExisteDoc = False

            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT

            cnnBDDotDoc.Open()
            strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Cve = " & PreparaStr(strClave)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    Try
                        ' Each column is read in its own Try because GetDecimal throws on a NULL
                        ' value or a non-decimal value. A bad column therefore becomes 0 without
                        ' stopping the other reads.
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
                        ' decIva0, decIvaNa0, decIvaEx and decIvaNaEx are not read here. The
                        ' non-"05" totals below therefore add whatever those fields already hold.
                        decVaEx = darDoc.GetDecimal(15)
                    Catch ex As Exception
                        decVaEx = 0
                    End Try

                    ' When strTipTer is "05", the columns at positions 23 to 34 are also loaded.
                    ' Otherwise those twelve fields keep their earlier values.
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

                    ' The "05" case totals only the columns loaded above from positions 23 to 34,
                    ' while the other case totals the base rate columns.
                    If strTipTer = "05" Then
                        decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
                        decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
                        decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
                    Else
                        decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
                        decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
                        decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
                    End If

                    ' The payable total adds the base and both IVA totals, then subtracts both
                    ' withholdings. For example, 1000 + 150 + 0 - 20 - 10 = 1120.
                    decTotTot = decVaTot + decIvaTot + decIvaNaTot - decIvaRet - decOtrRet

                    ' All four flags are cleared first, so flags from a previously loaded document
                    ' do not carry over.
                    For intI = 0 To 3
                        bolSel(intI) = False
                    Next

                    ' The cascade below follows the code as written. If the 15 amount is positive,
                    ' only flag 0 is set. Otherwise the 10 amount must be positive to set flag 1.
                    ' A positive 0 amount then adds flag 2, and a positive exempt amount adds flag
                    ' 3, or else flag 0. For example, 0, 200, 50, 0 sets flags 1, 2 and 0, while
                    ' 0, 0, 50, 50 sets none.
                    If strTipTer = "05" Then
                        If decVaIm15 > 0 Then
                            bolSel(0) = True
                        Else
                            If decVaIm10 > 0 Then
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
                        End If
                    Else
                        If decVa15 > 0 Then
                            bolSel(0) = True
                        Else
                            If decVa10 > 0 Then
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
                    End If
                    ' bolExisteDoc becomes True only after every read and calculation above has
                    ' finished for the row.
                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Cleanup runs on every path. The reader is closed before the connection, and then the
            ' connection is disposed.
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub
End Class
