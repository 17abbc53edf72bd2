Imports System.Data.SqlClient

Partial Public Class frmDot_Factura
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each data method here reuses one connection field in the same way: it sets ConnectionString,
    ''' opens the connection, and closes and disposes it in Finally, so the string is assigned again
    ''' on every call. cnnBDDot serves Actualiza_datos, cnnBDDotDoc serves Leer_Doc and Leer_Doc2,
    ''' cnnBDDotPag serves Leer_Pag and cnnBDOpe serves Leer_Prv.
    ''' </summary>
    Private cnnBDDot As New SqlConnection
    Private dapDot As New System.Data.SqlClient.SqlDataAdapter
    Private cnnBDDotDoc As New SqlConnection
    Private dapDoc As New SqlDataAdapter
    Private cmdDoc As New SqlCommand
    Private darDoc As SqlDataReader
    Private cnnBDDotPag As New SqlConnection
    Private dapPag As New SqlDataAdapter
    Private cmdPag As New SqlCommand
    Private dasPag As New DataSet
    Private datPag As New DataTable
    Private davPag As New DataView
    Private cnnBDOpe As New SqlConnection
    Private dapProv As New SqlDataAdapter
    Private cmdProv As New SqlCommand
    Private darProv As SqlDataReader
    Private cmdDatos As New SqlCommand
    Private claExhibeLogo As New claseExhibeLogo
    Private claLic As claseLicenciamiento
    Private strDot As String
    Private strDatos As String
    Private strDoc As String
    Private strPag As String
    Private strProv As String
    ''' <summary>
    ''' Holds DotDoc column 39 of the last row read by Leer_Doc or Leer_Doc2, or "" when that column
    ''' is NULL. A new row written by Proceso_Grabar gets the literal "DOT" in that position.
    ''' </summary>
    Private strErp As String
    Private strNomSvr As String
    Private Respuesta As DialogResult
    ''' <summary>
    ''' Set by Leer_Pag when at least one DotDoc row of type "1" exists for the supplier and invoice
    ''' on screen. It is reset to False at the start of every call.
    ''' </summary>
    Private bolExistePag As Boolean
    Private bolBanEx As Boolean
    Private decTot As Decimal
    ''' <summary>
    ''' Net total of the loaded document: base plus tax minus both withholdings, as computed in
    ''' Leer_Doc and shown in txtTot.
    ''' </summary>
    Private decTotTot As Decimal
    ''' <summary>
    ''' Shared by both partial files and overwritten by each user. Verifica_Cc and Agregar_espacios
    ''' put the bare account digits here, Leer_Prv puts the supplier code, and Proceso_Grabar and
    ''' Leer_Doc put the document key. Read it right after the call that set it.
    ''' </summary>
    Private strClave As String
    ''' <summary>
    ''' Document type used in the DotDoc key and filters. ValidaCampos and Proceso_Grabar set it to
    ''' "0" before their lookups, while Leer_Pag ignores it and searches type "1".
    ''' </summary>
    Private strTip As String

    ''' <summary>
    ''' Set by Leer_Doc and Leer_Doc2, and tested by ValidaCampos to reject an invoice that is
    ''' already stored for the supplier.
    ''' </summary>
    Private bolExisteDoc As Boolean
    ''' <summary>
    ''' Three amounts per rate group (Va, Iva, IvaNa for 15, 10, 0 and Ex). Leer_Doc loads them from
    ''' DotDoc columns 6 to 17 in that order, and Proceso_Grabar writes them back in the same order.
    ''' </summary>
    Private decVa15 As Decimal
    Private decVa10 As Decimal
    Private decVa0 As Decimal
    Private decVaEx As Decimal
    Private decIva15 As Decimal
    Private decIva10 As Decimal
    Private decIva0 As Decimal
    Private decIvaEx As Decimal
    Private decIvaNa15 As Decimal
    Private decIvaNa10 As Decimal
    Private decIvaNa0 As Decimal
    Private decIvaNaEx As Decimal
    ''' <summary>
    ''' Written by Proceso_Grabar as the value at position 38, just before the "DOT" literal.
    ''' Leer_Doc does not load it back.
    ''' </summary>
    Private decIvaDevDsc As Decimal
    ''' <summary>
    ''' Sums of the four rate groups. Leer_Doc builds them from the plain set or from the Im set,
    ''' depending on strTipTer. Proceso_Grabar stores them at positions 18 to 20.
    ''' </summary>
    Private decVaTot As Decimal
    Private decIvaTot As Decimal
    Private decIvaNaTot As Decimal
    ''' <summary>
    ''' Stored at position 5, right after the date. Leer_Doc does not read it back.
    ''' </summary>
    Private decDed As Decimal
    Private decIvaRet As Decimal
    Private decOtrRet As Decimal
    ''' <summary>
    ''' The second set of rate-group amounts, at DotDoc positions 23 to 34. Leer_Doc loads it only
    ''' when strTipTer is "05" and then shows it in the same boxes as the plain set.
    ''' </summary>
    Private decVaIm15 As Decimal
    Private decVaIm10 As Decimal
    Private decVaIm0 As Decimal
    Private decVaImEx As Decimal
    Private decIvaIm15 As Decimal
    Private decIvaIm10 As Decimal
    Private decIvaIm0 As Decimal
    Private decIvaImEx As Decimal
    Private decIvaNaIm15 As Decimal
    Private decIvaNaIm10 As Decimal
    Private decIvaNaIm0 As Decimal
    Private decIvaNaImEx As Decimal
    ''' <summary>
    ''' Stored at positions 35 to 37. Leer_Doc recomputes decVaTot and the other totals from the
    ''' single amounts instead of reading these.
    ''' </summary>
    Private decVaImTot As Decimal
    Private decIvaImTot As Decimal
    Private decIvaNaImTot As Decimal
    ''' <summary>
    ''' The document date as eight digits, year then month then day. SQL Server reads this
    ''' unseparated form the same way under any language setting.
    ''' </summary>
    Private strFechaG As String
    ''' <summary>
    ''' Sent as the last value of the INSERT. Inicializa_CamposTxt sets it to "", which PreparaStr
    ''' turns into NULL.
    ''' </summary>
    Private strCvePol As String

    ''' <summary>
    ''' Builds one SQL statement from the amounts held in the decimal fields, not from the text
    ''' boxes, and hands it to Actualiza_datos through strDatos. So the amounts must already be in
    ''' those fields before this runs. The security log entry follows only when Actualiza_datos
    ''' reports no error.
    ''' </summary>
    Private Sub Proceso_Grabar()

        strTip = "0"
        ' Uses the same concatenation as Leer_Doc, with the type fixed to "0". For example,
        ' supplier P01 and invoice A12 give "0P01A12", which goes into DotDoc_Cve.
        strClave = strTip & txtPrv.Text.Trim & txtFac.Text.Trim
        ' CDate parses the picker text with the current culture. This line is outside the Try, so
        ' a parse failure is not caught by this method's handler.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        bolExisteDoc = False

        Try

            ' The UPDATE branch rewrites the supplier, invoice, date and every amount column of
            ' the row whose DotDoc_Cve equals strClave. It leaves the type, the "DOT" column and
            ' the strCvePol column as they are. The decimal amounts reach PreparaStr through
            ' implicit conversion to String, so a zero is sent as '0' and not as NULL.
            If bolExisteDoc = True Then
                strDot = "UPDATE DotDoc" _
                   & " SET DotDoc_Prv = " + PreparaStr(txtPrv.Text.Trim) _
                    & " ,DotDoc_Doc = " + PreparaStr(txtFac.Text.Trim) _
                  & " ,DotDoc_Fec = " + PreparaStr(strFechaG) _
                  & " ,DotDoc_Ded = " + PreparaStr(decDed) _
                  & " ,DotDoc_Va15 = " + PreparaStr(decVa15) _
                  & " ,DotDoc_Iva15 = " + PreparaStr(decIva15) _
                  & " ,DotDoc_IvaNa15 = " + PreparaStr(decIvaNa15) _
                  & " ,DotDoc_Va10 = " + PreparaStr(decVa10) _
                  & " ,DotDoc_Iva10 = " + PreparaStr(decIva10) _
                  & " ,DotDoc_IvaNa10 = " + PreparaStr(decIvaNa10) _
                  & " ,DotDoc_Va0 = " + PreparaStr(decVa0) _
                  & " ,DotDoc_Iva0 = " + PreparaStr(decIva0) _
                  & " ,DotDoc_IvaNa0 = " + PreparaStr(decIvaNa0) _
                  & " ,DotDoc_VaEx = " + PreparaStr(decVaEx) _
                  & " ,DotDoc_IvaEx = " + PreparaStr(decIvaEx) _
                  & " ,DotDoc_IvaNaEx = " + PreparaStr(decIvaNaEx) _
                  & " ,DotDoc_VaTot = " + PreparaStr(decVaTot) _
                  & " ,DotDoc_IvaTot = " + PreparaStr(decIvaTot) _
                  & " ,DotDoc_IvaNaTot = " + PreparaStr(decIvaNaTot) _
                  & " ,DotDoc_IvaRet = " + PreparaStr(decIvaRet) _
                  & " ,DotDoc_OtrRet = " + PreparaStr(decOtrRet) _
                  & " ,DotDoc_VaIm15 = " + PreparaStr(decVaIm15) _
                  & " ,DotDoc_IvaIm15 = " + PreparaStr(decIvaIm15) _
                  & " ,DotDoc_IvaNaIm15 = " + PreparaStr(decIvaNaIm15) _
                  & " ,DotDoc_VaIm10 = " + PreparaStr(decVaIm10) _
                  & " ,DotDoc_IvaIm10 = " + PreparaStr(decIvaIm10) _
                  & " ,DotDoc_IvaNaIm10 = " + PreparaStr(decIvaNaIm10) _
                  & " ,DotDoc_VaIm0 = " + PreparaStr(decVaIm0) _
                  & " ,DotDoc_IvaIm0 = " + PreparaStr(decIvaIm0) _
                  & " ,DotDoc_IvaNaIm0 = " + PreparaStr(decIvaNaIm0) _
                  & " ,DotDoc_VaImEx = " + PreparaStr(decVaImEx) _
                  & " ,DotDoc_IvaImEx = " + PreparaStr(decIvaImEx) _
                  & " ,DotDoc_IvaNaImEx = " + PreparaStr(decIvaNaImEx) _
                  & " ,DotDoc_VaImTot = " + PreparaStr(decVaImTot) _
                  & " ,DotDoc_IvaImTot = " + PreparaStr(decIvaImTot) _
                  & " ,DotDoc_IvaNaImTot = " + PreparaStr(decIvaNaImTot) _
                   & " ,DotDoc_IvaDevDsc = " + PreparaStr(decIvaDevDsc) _
                 & " WHERE DotDoc_Cve = " + PreparaStr(strClave)

                ' The statement is executed by Actualiza_datos from strDatos, on its own command
                ' over cnnBDDot.
                dapDot.UpdateCommand = New SqlCommand(strDot, cnnBDDot)

                strDatos = strDot
                Call Actualiza_datos()
                Beep()
                ' "M" marks a change and "A" a new entry. The activity text joins the invoice, the
                ' short date and the supplier code and name. It is built just before
                ' Registra_seguridad is called.
                strTipo = "M"
                strActividad = "Modificacion: Compra " & _
                txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
                ' When the statement failed, Actualiza_datos has already shown the error, and
                ' nothing is logged from here.
                If bolError = False Then Registra_seguridad()
            Else
                ' The VALUES list has no column list, so its 41 values must follow the DotDoc
                ' column order exactly. Leer_Doc reads the same positions by ordinal: 4 the date,
                ' 6 to 17 the plain amounts, 21 and 22 the withholdings, 23 to 34 the Im amounts
                ' and 39 the "DOT" text.
                strDot = "INSERT INTO DotDoc VALUES (" _
                  & PreparaStr(strClave) + "," _
                  & PreparaStr(strTip) + "," _
                  & PreparaStr(txtPrv.Text.Trim) + "," _
                  & PreparaStr(txtFac.Text.Trim) + "," _
                   & PreparaStr(strFechaG) + "," _
                   & PreparaStr(decDed) + "," _
                  & PreparaStr(decVa15) + "," _
                  & PreparaStr(decIva15) + "," _
                  & PreparaStr(decIvaNa15) + "," _
                  & PreparaStr(decVa10) + "," _
                  & PreparaStr(decIva10) + "," _
                  & PreparaStr(decIvaNa10) + "," _
                  & PreparaStr(decVa0) + "," _
                  & PreparaStr(decIva0) + "," _
                  & PreparaStr(decIvaNa0) + "," _
                  & PreparaStr(decVaEx) + "," _
                  & PreparaStr(decIvaEx) + "," _
                  & PreparaStr(decIvaNaEx) + "," _
                  & PreparaStr(decVaTot) + "," _
                  & PreparaStr(decIvaTot) + "," _
                  & PreparaStr(decIvaNaTot) + "," _
                  & PreparaStr(decIvaRet) + "," _
                  & PreparaStr(decOtrRet) + "," _
                  & PreparaStr(decVaIm15) + "," _
                  & PreparaStr(decIvaIm15) + "," _
                  & PreparaStr(decIvaNaIm15) + "," _
                  & PreparaStr(decVaIm10) + "," _
                  & PreparaStr(decIvaIm10) + "," _
                  & PreparaStr(decIvaNaIm10) + "," _
                  & PreparaStr(decVaIm0) + "," _
                  & PreparaStr(decIvaIm0) + "," _
                  & PreparaStr(decIvaNaIm0) + "," _
                  & PreparaStr(decVaImEx) + "," _
                  & PreparaStr(decIvaImEx) + "," _
                  & PreparaStr(decIvaNaImEx) + "," _
                  & PreparaStr(decVaImTot) + "," _
                  & PreparaStr(decIvaImTot) + "," _
                  & PreparaStr(decIvaNaImTot) + "," _
                  & PreparaStr(decIvaDevDsc) + "," _
                  & PreparaStr("DOT") + "," _
                  & PreparaStr(strCvePol) + ")"
                ' As in the UPDATE branch, the adapter only holds the command, and the actual
                ' execution goes through strDatos and Actualiza_datos.
                dapDot.InsertCommand = New SqlCommand(strDot, cnnBDDot)

                strDatos = strDot
                Call Actualiza_datos()
                Beep()
                strTipo = "A"
                strActividad = "Alta: Compra " & _
                txtFac.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtPrv.Text.Trim & "  " & lblNomPrv.Text.Trim
                If bolError = False Then Registra_seguridad()
            End If
        Catch ex As Exception
            ' SQL errors are caught inside Actualiza_datos and never reach this handler. It sees
            ' only failures raised while building the statement or during Registra_seguridad.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDot.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the DotDoc row for the supplier, invoice and strTip into the amount boxes and totals.
    ''' bolExisteDoc is True only when a row was read and loaded without error.
    ''' </summary>
    Private Sub Leer_Doc()
        ' ValidaCampos calls this with strTip set to "0". A match therefore both loads the stored
        ' document onto the form and makes ValidaCampos report the invoice as a duplicate.
        Try
            bolExisteDoc = False

            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT
            cnnBDDotDoc.Open()

            ' SELECT * is read by ordinal below, so every reader index depends on the DotDoc
            ' column order.
            strDoc = "SELECT * FROM DotDoc WHERE " &
               "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) &
               " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim) &
               " AND DotDoc_Tip = " & PreparaStr(strTip)
            cmdDoc = New SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows = True Then     'Si la consulta trajo algun registro
                ' Only the first matching row is used.
                If darDoc.Read() Then  'para aventar el que sigue.
                    ' The key is a plain concatenation with no separator, e.g. tip "1", supplier
                    ' "P01" and invoice "A12" give "1P01A12".
                    strClave = strTip & txtPrv.Text.Trim & txtFac.Text.Trim

                    ' Each column is read in its own Try because GetDateTime and GetDecimal throw
                    ' on a NULL. A NULL falls back to today or 0 without losing the other fields.
                    Try
                        ' Column 4 is the date that Proceso_Grabar stores from its yyyyMMdd text.
                        dtpFec.Value = CDate(darDoc.GetDateTime(4))
                    Catch exc As Exception
                        dtpFec.Value = CDate(Today.Date)
                    End Try

                    Try
                        decVa15 = CDec(darDoc.GetDecimal(6))
                    Catch exc As Exception
                        decVa15 = CDec(0)
                    End Try
                    ' Every amount box uses the same pattern, with grouping and two decimals, so
                    ' 1234.5 shows as 1,234.50 under a culture with comma groups and point
                    ' decimals.
                    txtVa15.Text = Format(decVa15, "#,##0.00")
                    Try
                        decIva15 = CDec(darDoc.GetDecimal(7))
                    Catch exc As Exception
                        decIva15 = CDec(0)
                    End Try
                    txtIva15.Text = Format(decIva15, "#,##0.00")
                    Try
                        decIvaNa15 = CDec(darDoc.GetDecimal(8))
                    Catch exc As Exception
                        decIvaNa15 = CDec(0)
                    End Try
                    txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")

                    Try
                        decVa10 = CDec(darDoc.GetDecimal(9))
                    Catch exc As Exception
                        decVa10 = CDec(0)
                    End Try
                    txtVa10.Text = Format(decVa10, "#,##0.00")
                    Try
                        decIva10 = CDec(darDoc.GetDecimal(10))
                    Catch exc As Exception
                        decIva10 = CDec(0)
                    End Try
                    txtIva10.Text = Format(decIva10, "#,##0.00")
                    Try
                        decIvaNa10 = CDec(darDoc.GetDecimal(11))
                    Catch exc As Exception
                        decIvaNa10 = CDec(0)
                    End Try
                    txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")

                    Try
                        decVa0 = CDec(darDoc.GetDecimal(12))
                    Catch exc As Exception
                        decVa0 = CDec(0)
                    End Try
                    txtVa0.Text = Format(decVa0, "#,##0.00")
                    Try
                        decIva0 = CDec(darDoc.GetDecimal(13))
                    Catch exc As Exception
                        decIva0 = CDec(0)
                    End Try
                    ' The 0% and exempt tax amounts have no box in this method. They only feed
                    ' decIvaTot and decIvaNaTot below.
                    Try
                        decIvaNa0 = CDec(darDoc.GetDecimal(14))
                    Catch exc As Exception
                        decIvaNa0 = CDec(0)
                    End Try

                    Try
                        decVaEx = CDec(darDoc.GetDecimal(15))
                    Catch exc As Exception
                        decVaEx = CDec(0)
                    End Try
                    txtVaEx.Text = Format(decVaEx, "#,##0.00")
                    Try
                        decIvaEx = CDec(darDoc.GetDecimal(16))
                    Catch exc As Exception
                        decIvaEx = CDec(0)
                    End Try
                    Try
                        decIvaNaEx = CDec(darDoc.GetDecimal(17))
                    Catch exc As Exception
                        decIvaNaEx = CDec(0)
                    End Try

                    ' strTipTer, set from the supplier in Leer_Prv, decides which column set is
                    ' shown. For "05" the boxes are overwritten with columns 23 to 34, while
                    ' decVa15 and the other values read above keep their contents.
                    If strTipTer = "05" Then
                        ' For "05" only the Im fields are loaded. The totals further down then
                        ' ignore the plain values read above, even when they are non-zero.
                        Try
                            decVaIm15 = CDec(darDoc.GetDecimal(23))
                        Catch exc As Exception
                            decVaIm15 = CDec(0)
                        End Try
                        txtVa15.Text = Format(decVaIm15, "#,##0.00")
                        Try
                            decIvaIm15 = CDec(darDoc.GetDecimal(24))
                        Catch exc As Exception
                            decIvaIm15 = CDec(0)
                        End Try
                        txtIva15.Text = Format(decIvaIm15, "#,##0.00")
                        Try
                            decIvaNaIm15 = CDec(darDoc.GetDecimal(25))
                        Catch exc As Exception
                            decIvaNaIm15 = CDec(0)
                        End Try
                        txtIvaNa15.Text = Format(decIvaNaIm15, "#,##0.00")

                        Try
                            decVaIm10 = CDec(darDoc.GetDecimal(26))
                        Catch exc As Exception
                            decVaIm10 = CDec(0)
                        End Try
                        txtVa10.Text = Format(decVaIm10, "#,##0.00")
                        Try
                            decIvaIm10 = CDec(darDoc.GetDecimal(27))
                        Catch exc As Exception
                            decIvaIm10 = CDec(0)
                        End Try
                        txtIva10.Text = Format(decIvaIm10, "#,##0.00")
                        Try
                            decIvaNaIm10 = CDec(darDoc.GetDecimal(28))
                        Catch exc As Exception
                            decIvaNaIm10 = CDec(0)
                        End Try
                        txtIvaNa10.Text = Format(decIvaNaIm10, "#,##0.00")

                        Try
                            decVaIm0 = CDec(darDoc.GetDecimal(29))
                        Catch exc As Exception
                            decVaIm0 = CDec(0)
                        End Try
                        txtVa0.Text = Format(decVaIm0, "#,##0.00")
                        Try
                            decIvaIm0 = CDec(darDoc.GetDecimal(30))
                        Catch exc As Exception
                            decIvaIm0 = CDec(0)
                        End Try
                        Try
                            decIvaNaIm0 = CDec(darDoc.GetDecimal(31))
                        Catch exc As Exception
                            decIvaNaIm0 = CDec(0)
                        End Try

                        Try
                            decVaImEx = CDec(darDoc.GetDecimal(32))
                        Catch exc As Exception
                            decVaImEx = CDec(0)
                        End Try
                        txtVaEx.Text = Format(decVaImEx, "#,##0.00")
                        Try
                            decIvaImEx = CDec(darDoc.GetDecimal(33))
                        Catch exc As Exception
                            decIvaImEx = CDec(0)
                        End Try
                        Try
                            decIvaNaImEx = CDec(darDoc.GetDecimal(34))
                        Catch exc As Exception
                            decIvaNaImEx = CDec(0)
                        End Try
                    End If

                    ' The withholdings come from columns 21 and 22 for every third-party type, and
                    ' there is no Im variant of them.
                    Try
                        decIvaRet = CDec(darDoc.GetDecimal(21))
                    Catch exc As Exception
                        decIvaRet = CDec(0)
                    End Try
                    txtIvaRet.Text = Format(decIvaRet, "#,##0.00")

                    Try
                        decOtrRet = CDec(darDoc.GetDecimal(22))
                    Catch exc As Exception
                        decOtrRet = CDec(0)
                    End Try
                    ' Other withholdings go to a label, not to an editable box.
                    lblOtrRet.Text = Format(decOtrRet, "#,##0.00")

                    Try
                        ' Position 39 is where Proceso_Grabar's INSERT writes "DOT". A NULL or
                        ' non-string value makes GetString throw, which falls back to "".
                        strErp = darDoc.GetString(39)
                    Catch exc As Exception
                        strErp = ""
                    End Try

                    ' The totals follow the same strTipTer choice as the boxes, so for "05" they
                    ' sum only the import amounts.
                    If strTipTer = "05" Then
                        decVaTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
                        decIvaTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
                        decIvaNaTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
                    Else
                        decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
                        decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
                        decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
                    End If

                    ' Net total is base plus tax minus both withholdings, e.g. 1,000.00 + 150.00 -
                    ' 16.00 - 10.00 = 1,124.00.
                    decTotTot = decVaTot + decIvaTot - decIvaRet - decOtrRet
                    txtTot.Text = Format(decTotTot, "#,##0.00")

                    ' The first rate with a positive base is selected. When all bases are zero or
                    ' negative, rad1 is the default, the same as after Inicializa_CamposTxt.
                    If strTipTer = "05" Then
                        If decVaIm15 > 0 Then
                            rad1.Checked = True
                        ElseIf decVaIm10 > 0 Then
                            rad2.Checked = True
                        ElseIf decVaIm0 > 0 Then
                            rad3.Checked = True
                        ElseIf decVaImEx > 0 Then
                            rad4.Checked = True
                        Else
                            rad1.Checked = True
                        End If
                    Else
                        If decVa15 > 0 Then
                            rad1.Checked = True
                        ElseIf decVa10 > 0 Then
                            rad2.Checked = True
                        ElseIf decVa0 > 0 Then
                            rad3.Checked = True
                        ElseIf decVaEx > 0 Then
                            rad4.Checked = True
                        Else
                            rad1.Checked = True
                        End If
                    End If

                    ' Runs only after every amount, the totals and the rate button are set.
                    Proceso_Tot()

                    ' Any exception before this point leaves it False.
                    bolExisteDoc = True

                    ' This clears any earlier mark on txtFac. When ValidaCampos is the caller, it
                    ' sets its "Ya existe el documento" mark right after this returns, so that
                    ' message is the one left showing.
                    ErrorProv.SetError(txtFac, "")

                    ' Once a stored document has been loaded, the amount group is locked, and only
                    ' the total box stays open, with the focus on it.
                    txtTot.Enabled = True
                    GroupBox5.Enabled = False
                    txtTot.Focus()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' These cleanups also run when ExecuteReader threw. In that case darDoc may still hold
            ' an earlier reader, and Close on an already closed reader has no effect.
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Existence check only: it sets bolExisteDoc and strErp and leaves the form fields as they
    ''' are.
    ''' </summary>
    Private Sub Leer_Doc2()
        ' Runs the same filter as Leer_Doc. It still depends on strTip being set beforehand and on
        ' column 39 holding the text read into strErp.
        Try
            bolExisteDoc = False

            cnnBDDotDoc.ConnectionString = modstrCnnBDDOT
            cnnBDDotDoc.Open()

            strDoc = "SELECT * FROM DotDoc WHERE " &
               "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) &
               " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim) &
               " AND DotDoc_Tip = " & PreparaStr(strTip)
            cmdDoc = New SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows = True Then     'Si la consulta trajo algun registro
                If darDoc.Read() Then  'para aventar el que sigue.
                    Try
                        ' Only the first matching row is read. A NULL here leaves strErp as ""
                        ' while bolExisteDoc still becomes True.
                        strErp = darDoc.GetString(39)
                    Catch exc As Exception
                        strErp = ""
                    End Try

                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Written only by Actualiza_datos and read by Proceso_Grabar right after its call, to decide
    ''' whether to log.
    ''' </summary>
    Private bolError As Boolean

    ''' <summary>
    ''' Runs whatever statement is in strDatos as a non-query on cnnBDDot. Failures are reported
    ''' through bolError and a message box, not thrown to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()
            ' strDatos must already hold the full SQL statement before this is called.
            cmdDatos = New SqlCommand(strDatos, cnnBDDot)
            ' The affected-row count is not checked, so a statement that changes no rows still
            ' leaves bolError False.
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' VB fills the Err object from the caught exception, so Err.Description in the message
            ' carries that exception's text.
            bolError = True

            ' The error is only shown; bolError tells the caller that the statement failed.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The connection is closed and disposed here whether or not the statement succeeded,
            ' so the next call starts from a fresh Open.
            cmdDatos.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the reader-based lookups, this fills a DataSet and checks only the row count of its
    ''' default view. No column values are read.
    ''' </summary>
    Private Sub Leer_Pag()
        'Este procedimiento busca que ya haya un pago previo cuando es una factura a credito
        Try
            bolExistePag = False

            cnnBDDotPag.ConnectionString = modstrCnnBDDOT
            cnnBDDotPag.Open()

            ' The type is fixed to "1" whatever strTip holds, so this looks for a row of that type
            ' for the same supplier and invoice.
            strPag = "SELECT * FROM DotDoc WHERE " &
               "DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) &
               " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim) &
               " AND DotDoc_Tip = " & PreparaStr("1")
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDDotPag)
            ' A new DataSet on each call keeps rows from an earlier search out of the count.
            dasPag = New DataSet
            ' The connection is already open, so Fill leaves it open. It is closed only in
            ' Finally.
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")

            If Not dasPag Is Nothing Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
            ' Any count of one or more rows sets the flag, so duplicate rows make no difference.
            If davPag.Count > 0 Then
                bolExistePag = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPag.Dispose()
            dapPag.Dispose()
            cnnBDDotPag.Close()
            cnnBDDotPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Maps the three known modAccBD codes to modCnx 0, 1 or 2 and a matching label in strNomSvr.
    ''' </summary>
    Private Sub Asigna_modCnx()
        ' Any code not listed falls back to the same settings as "010010".
        Select Case modAccBD
            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"
        End Select
    End Sub

    ''' <summary>
    ''' Blank input becomes the unquoted keyword NULL. A condition "= NULL" matches no row under the
    ''' default ANSI_NULLS setting, so a blank supplier or invoice finds nothing.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' strValor must not be Nothing, because Trim is called on it. A value made only of spaces
        ' counts as blank and also gives NULL.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Single quotes are doubled so the value stays inside one literal, e.g. AB'C becomes
            ' 'AB''C'. The trim runs after the doubling, so only outer spaces are dropped.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Loads the supplier in txtPrv from OpePrv, reading columns by ordinal, and sets the
    ''' third-party type, operation type and account. bolExistePrv is True only when a row was read.
    ''' </summary>
    Private Sub Leer_Prv()
        ' strClave is shared with Leer_Doc, which replaces it with the document key. After this
        ' call it holds only the supplier code.
        strClave = txtPrv.Text.Trim

        ' The supplier lookup is what ValidaCampos relies on. Leaving bolExistePrv False, whether
        ' because no row was found or because the query failed, makes it mark txtPrv with "No
        ' existe el proveedor".
        Try
            bolExistePrv = False

            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()

            ' The supplier code is matched exactly, after trimming, against OpePrv_Cve.
            strProv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            cmdProv = New SqlCommand(strProv, cnnBDOpe)
            dapProv.SelectCommand = New SqlCommand(strProv, cnnBDOpe)
            darProv = cmdProv.ExecuteReader
            If darProv.HasRows Then
                If darProv.Read() Then
                    Try
                        ' Columns 1 and 2 fill the RFC and name labels. A NULL makes GetString
                        ' throw and leaves the label empty instead of stopping the load.
                        lblRfc.Text = darProv.GetString(1).Trim
                    Catch exc As Exception
                        lblRfc.Text = ""
                    End Try
                    Try
                        lblNomPrv.Text = darProv.GetString(2).Trim
                    Catch exc As Exception
                        lblNomPrv.Text = ""
                    End Try
                    Try
                        ' Only "04", "05" and "15" are kept, and any other value or a NULL becomes
                        ' "04". The combo index follows the order 04, 05, 15.
                        strTipTer = darProv.GetString(14).Trim
                        Select Case strTipTer
                            Case "04" : cmbTipTer.SelectedIndex = 0
                            Case "05" : cmbTipTer.SelectedIndex = 1
                            Case "15" : cmbTipTer.SelectedIndex = 2
                            Case Else
                                strTipTer = "04" : cmbTipTer.SelectedIndex = 0
                        End Select
                    Catch exc As Exception
                        strTipTer = "04" : cmbTipTer.SelectedIndex = 0
                    End Try
                    ' The extra label is shown only for "05", the same type that makes Leer_Doc
                    ' use the Im amount columns.
                    Select Case strTipTer
                        Case "04" : lblCom.Visible = False
                        Case "05" : lblCom.Visible = True
                        Case Else : lblCom.Visible = False
                    End Select
                    Try
                        ' Unknown or NULL operation types become "85" at index 2.
                        strTipOpe = darProv.GetString(15).Trim
                        Select Case strTipOpe
                            Case "03" : cmbTipOpe.SelectedIndex = 0
                            Case "06" : cmbTipOpe.SelectedIndex = 1
                            Case "85" : cmbTipOpe.SelectedIndex = 2
                            Case Else
                                strTipOpe = "85" : cmbTipOpe.SelectedIndex = 2
                        End Select
                    Catch exc As Exception
                        strTipOpe = "85" : cmbTipOpe.SelectedIndex = 2
                    End Try
                    Try
                        ' Column 16 holds the supplier's account, and column 17 its description.
                        ' strCtaContabY keeps a copy of the account as read, before anything else
                        ' can change strCtaContab.
                        strCtaContab = darProv.GetString(16).Trim
                    Catch exc As Exception
                        strCtaContab = ""
                    End Try
                    ' Runs with strCtaContab already set for this supplier, while strDescContab
                    ' and strCtaComp still hold their earlier values.
                    Exhibe_CtaContab()
                    Try
                        strDescContab = darProv.GetString(17).Trim
                    Catch exc As Exception
                        strDescContab = ""
                    End Try
                    strCtaContabY = strCtaContab
                    Try
                        ' Column 18 goes to strCtaComp. A NULL leaves it "".
                        strCtaComp = darProv.GetString(18).Trim
                    Catch exc As Exception
                        strCtaComp = ""
                    End Try
                    ' The account boxes are filled only when staCnx is "1". Otherwise they keep
                    ' whatever they held before.
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            ' The account is cut into four 4-character groups at positions 1, 6,
                            ' 11 and 16, one character apart, e.g. "1105-0001-0002-0003" gives
                            ' 1105, 0001, 0002 and 0003. Mid returns "" past the end, so a short
                            ' account leaves the later boxes empty.
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            ' A four-character value here raises txtCc4_TextChanged once its
                            ' length equals MaxLength. That handler rebuilds strCtaContab as the
                            ' spaced key and looks up its name, and if the name is missing it
                            ' shows an error and clears txtCc4.
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)
                        Catch exc As Exception
                        End Try
                    End If

                    ' Set only after every field above has been handled. Each field read has its
                    ' own Try, so a NULL column does not keep this from being reached.
                    bolExistePrv = True
                Else
                    ' With no supplier row the types still get defaults, but lblRfc, lblNomPrv and
                    ' the account fields keep their previous values.
                    strTipTer = "04" : cmbTipTer.SelectedIndex = 0
                    strTipOpe = "85" : cmbTipOpe.SelectedIndex = 2
                End If
            Else
                ' An empty result gets the same defaults as a row that could not be read.
                strTipTer = "04" : cmbTipTer.SelectedIndex = 0
                strTipOpe = "85" : cmbTipOpe.SelectedIndex = 2
            End If
        Catch ex As Exception
            ' Any failure before bolExistePrv is set, including a failed Open, leaves it False, so
            ' ValidaCampos then treats the supplier as missing.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProv.Dispose()
            dapProv.Dispose()
            If darProv IsNot Nothing Then darProv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Puts the form back to an empty entry state: labels, boxes, account segments, error marks and
    ''' toolbar buttons. It then calls Inicializar_Valores.
    ''' </summary>
    Private Sub Inicializa_CamposTxt()
        ' An empty policy key is later sent as NULL, because PreparaStr turns blank input into
        ' NULL.
        strCvePol = ""
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

        bolBanEx = False
        lblCom.Visible = False

        txtTot.Text = ""

        decTot = 0

        lblRfc.Text = ""
        dtpFec.Text = ""
        lblNomPrv.Text = ""
        txtFac.Text = ""
        cmbTipTer.Text = Nothing
        cmbTipOpe.Text = Nothing
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""

        ' These clear the marks that ValidaCampos may have left on the four controls it checks.
        ErrorProv.SetError(txtTot, "")
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(lblTotTot, "")

        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = False
        rad1.Checked = True
        Inicializar_Valores()
    End Sub
End Class
