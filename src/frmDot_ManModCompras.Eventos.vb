Imports System.Data.SqlClient

Partial Public Class frmDot_ManModCompras
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the form in its starting state: fields cleared, document and tax controls disabled, the
    ''' total and group boxes 4 and 5 locked, and only the supplier key editable. The connection
    ''' helper runs here once, while Proceso_Cancelar repeats the rest of the reset without it.
    ''' </summary>
    Private Sub frmCom_AltaDiot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Call Inicializa_CamposTxt()
        Call ActivarInactivar_controles(False)
        Call ActivarInactivar_diot(False)

        Call Conexion_a_Contabilidad()
        txtTot.Enabled = False

        GroupBox4.Enabled = False
        GroupBox5.Enabled = False

        txtPrv.Enabled = True
        txtPrv.Text = ""

        ' Fills status bar panels 0 through 6 from module-level session values, so the status bar
        ' must hold at least seven panels or the indexer throws.
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(4).Text = modNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
        sbaPrincipal.Panels(6).Text = mLicPc

        ' The captions use the "#0" format, so a fractional rate is rounded to a whole number in
        ' the text (10.5 would show as "11%"), while the calculations below use the unrounded
        ' mIva0 and mIva1.
        rad1.Text = (Format(mIva0, "#0").ToString & "%")
        rad2.Text = (Format(mIva1, "#0").ToString & "%")
        rad3.Text = (Format(0, "#0").ToString & "%")
        rad4.Text = "Exento"

        lblIva0.Text = "Tasa del " & (Format(mIva0, "#0").ToString & "%")
        lblIva1.Text = "Tasa del " & (Format(mIva1, "#0").ToString & "%")
        lblIva2.Text = "Tasa del " & (Format(0, "#0").ToString & "%")
        lblIva3.Text = "Exento"

        txtPrv.Focus()

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's position in the toolbar, not on its tag or text, so
    ''' reordering the buttons changes which action runs. Indices other than 2, 4 and 6 do nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2  '                                           Grabar el documento
                Try

                    ' Saving runs only when ValidaCampos returns True. If saving or the reset
                    ' throws, the message shows the document number and the form keeps its data,
                    ' so the user can correct it and try again.
                    If ValidaCampos() = True Then

                        Proceso_Grabar()
                        Proceso_Cancelar()
                        Me.ErrorProv.SetError(Me.txtTot, "")

                    End If

                Catch ex As Exception
                    MessageBox.Show("No se pudo grabar el documento " & txtFac.Text.Trim _
                    & Chr(13) & ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 4  '                                           Borrar el documento
                ' Deletion depends on strErp. Documents marked "COM" or "CXP" are refused with a
                ' message, and only other values reach the payment check and the confirmation.
                Select Case strErp
                    Case "COM"
                        MessageBox.Show("Este documento " & txtFac.Text.Trim & " por " & txtTot.Text.Trim _
                    & Chr(13) & "fué creado desde Compras.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                    Case "CXP"
                        MessageBox.Show("Esta documento " & txtFac.Text.Trim & " por " & txtTot.Text.Trim _
                          & Chr(13) & "fué creado desde Cuentas por pagar", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                    Case Else
                        ' Leer_Pag sets bolExistePag and fills davPag, and davPag.Count is the
                        ' number reported to the user. A document with any applied payment cannot
                        ' be deleted from here.
                        Call Leer_Pag()
                        If bolExistePag = True Then
                            Respuesta = MessageBox.Show("El documento " & txtFac.Text.Trim _
                            & " tiene " & davPag.Count.ToString & " pagos aplicados." _
                            & Chr(13) & "Prmero debe borrar los pagos aplicados.", _
                            "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else

                            Respuesta = MessageBox.Show("Desea borrar el documento " & txtFac.Text.Trim _
                            & " por " & txtTot.Text.Trim & " ?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                            ' Respuesta holds the DialogResult from MessageBox.Show. The
                            ' comparison with MsgBoxResult.Yes works because both enumerations
                            ' give Yes the value 6.
                            If Respuesta = MsgBoxResult.Yes Then
                                Proceso_Borrar()
                                Proceso_Cancelar()
                            End If
                        End If
                End Select


            Case 6  '                                           Cancelar el documento
                ' Any exception raised while cancelling is swallowed, so a failed reset leaves the
                ' form as it was without a message.
                Try
                    Proceso_Cancelar()
                    Me.ErrorProv.SetError(Me.txtTot, "")

                Catch ex As Exception

                End Try
        End Select

    End Sub

    ''' <summary>
    ''' Returns the form to the supplier-key step and repeats the resettable part of the Load
    ''' handler. Keep the two in step when adding controls.
    ''' </summary>
    Private Sub Proceso_Cancelar()

        Call Inicializa_CamposTxt()
        Call ActivarInactivar_controles(False)
        Call ActivarInactivar_diot(False)

        txtTot.Enabled = False

        GroupBox4.Enabled = False
        GroupBox5.Enabled = False

        txtPrv.Enabled = True
        txtPrv.Text = ""

        txtPrv.Focus()

    End Sub

    Private Sub Proceso_Borrar()
        ' The delete is keyed on both the supplier key and the document number, so the same
        ' document number under another supplier is left alone. Both values are trimmed and passed
        ' through PreparaStr before being joined into the SQL text.
        strDoc = "DELETE DotDoc WHERE DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) _
        & " AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim)
        ' The statement is placed both in dapDoc.DeleteCommand and in strDatos before
        ' Actualiza_datos is called, which works on those shared fields.
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDDot)
        strDatos = strDoc
        Call Actualiza_datos()
        Beep()

        ' Builds the audit entry of type "B" from the document number, total, date, supplier key
        ' and supplier name. It is recorded only when bolError is False after the update.
        strTipo = "B"
        strActividad = "Baja: Compra " & txtFac.Text.Trim _
                    & ", " & txtTot.Text.Trim _
                    & ", " & dtpFec.Value.ToShortDateString _
                    & ", " & txtPrv.Text.Trim _
                    & "  " & lblNomPrv.Text.Trim

        If bolError = False Then Call Registra_seguridad()
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged

        ' Acts only when the text length equals MaxLength. The left padding in txtPrv_KeyDown
        ' makes the text five characters long, so it triggers this path only when MaxLength is 5.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then

            Call ActivarInactivar_controles(True)
            Call Leer_Prv()

            ' Enables button 6 (cancel) and locks the supplier key, so the supplier stays fixed
            ' until Proceso_Cancelar re-enables the box.
            tbaPrincipal.Buttons(6).Enabled = True
            txtPrv.Enabled = False

            txtFac.Focus()

        End If

    End Sub

    ''' <summary>
    ''' On Enter or Down, an empty key keeps the focus here. Otherwise the key is padded on the left
    ''' with zeros to five characters, so "42" becomes "00042". A text longer than five would make
    ''' the StrDup count negative, and StrDup rejects that with an ArgumentException.
    ''' </summary>
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()

            Else
                txtPrv.Text = StrDup((5 - Len(txtPrv.Text)), "0") & txtPrv.Text
            End If
        End If

    End Sub

    ''' <summary>
    ''' Suppressing Enter, Tab and Escape stops the default beep and character. Navigation is
    ''' handled in KeyDown and KeyUp instead. Char.IsNumber also accepts non-ASCII numeric
    ''' characters.
    ''' </summary>
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Loads a document in two steps. Leer_Doc2, run with strTip = "0", only sets bolExisteDoc, and
    ''' Leer_Doc fills the fields only when it is True. After a load the total is locked, and group
    ''' boxes 5 and 9 stay disabled.
    ''' </summary>
    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        ' Leer documento
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            strTip = "0"
            Call Leer_Doc2()

            If bolExisteDoc = True Then

                ErrorProv.SetError(txtFac, "")

                tbaPrincipal.Buttons(2).Enabled = True
                GroupBox5.Enabled = False
                GroupBox9.Enabled = False

                Call Leer_Doc()

                Me.ErrorProv.SetError(Me.txtFac, "")
                txtTot.Enabled = False

                dtpFec.Focus()

            Else
                Beep()
                ErrorProv.SetError(txtFac, "No existe el documento")
                txtFac.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Accepts only digits, so a document number containing letters or separators cannot be typed
    ''' here.
    ''' </summary>
    Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtFac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyUp

        ' Up or Escape drops the current document and supplier and returns to key entry.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_Cancelar()
            txtPrv.Focus()
        End If

    End Sub

    Private Sub txtTot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyDown
        ' Enter or Down commits the typed total through Proceso_Tot, the same routine the radio
        ' buttons reuse.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Tot()
        End If

    End Sub

    Private Sub txtTot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTot.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        ' The filter accepts '.' and '-' in any position and any number of times. A text such as
        ' "1.2.3" therefore reaches CDec, throws, and is read as 0.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtTot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
        End If

    End Sub

    ''' <summary>
    ''' Switching rates resets the 0% and exempt amounts and reruns Proceso_Tot so the total is
    ''' redistributed. Before a total exists (decTot = 0) nothing happens. CheckedChanged fires for
    ''' both the button losing its check and the one gaining it, so one switch recalculates twice.
    ''' </summary>
    Private Sub rad1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad1.CheckedChanged

        If decTot <> 0 Then
            decVa0 = 0
            txtVa0.Text = ""

            decVaEx = 0
            txtVaEx.Text = ""

            Call Proceso_Tot()
        End If

    End Sub

    Private Sub rad2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad2.CheckedChanged

        If decTot <> 0 Then
            decVa0 = 0
            txtVa0.Text = ""

            decVaEx = 0
            txtVaEx.Text = ""

            Call Proceso_Tot()
        End If

    End Sub

    ''' <summary>
    ''' The 0% option clears only the exempt amount and keeps any 0% amount already entered.
    ''' </summary>
    Private Sub rad3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad3.CheckedChanged

        If decTot <> 0 Then
            decVaEx = 0
            txtVaEx.Text = ""

            Call Proceso_Tot()
        End If

    End Sub

    ''' <summary>
    ''' The exempt option clears only the 0% amount and keeps any exempt amount already entered.
    ''' </summary>
    Private Sub rad4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad4.CheckedChanged

        If decTot <> 0 Then
            decVa0 = 0
            txtVa0.Text = ""

            Call Proceso_Tot()
        End If

    End Sub

    ''' <summary>
    ''' Derives the tax from the typed base at rate mIva0, so a base of 1,000.00 at a rate of 16
    ''' gives 160.00. Unparsable text counts as 0.
    ''' </summary>
    Private Sub txtVa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa15 = CDec(txtVa15.Text)
            Catch ex As Exception
                decVa15 = 0
            End Try

            txtVa15.Text = Format(decVa15, "#,##0.00")

            decIva15 = decVa15 * mIva0 / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")

            ' When strTipTer is "05", the amounts move into the Im15 fields and the regular ones
            ' are zeroed before totals are computed. The text boxes still show the entered values.
            If strTipTer = "05" Then
                decVaIm15 = decVa15
                decVa15 = 0

                decIvaIm15 = decIva15
                decIva15 = 0
            End If

            Call Calcular_Totales()

        End If

    End Sub

    ''' <summary>
    ''' Same filter as txtTot_KeyPress. The other amount boxes below use the same one.
    ''' </summary>
    Private Sub txtVa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Works backwards from a typed tax to its base, so 160.00 at 16 gives 1,000.00. decVa15 keeps
    ''' full precision even though the display is rounded: 0.01 gives 0.0625, shown as "0.06".
    ''' </summary>
    Private Sub txtIva15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva15 = CDec(txtIva15.Text)
            Catch ex As Exception
                decIva15 = 0
            End Try

            txtIva15.Text = Format(decIva15, "#,##0.00")

            decVa15 = decIva15 / (mIva0 / 100)
            txtVa15.Text = Format(decVa15, "#,##0.00")

            If strTipTer = "05" Then
                decVaIm15 = decVa15
                decVa15 = 0

                decIvaIm15 = decIva15
                decIva15 = 0
            End If

            Call Calcular_Totales()

        End If

    End Sub

    Private Sub txtIva15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The non-creditable amount is typed directly and no base is derived from it. It only moves to
    ''' decIvaNaIm15 when strTipTer is "05".
    ''' </summary>
    Private Sub txtIvaNa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIvaNa15 = CDec(txtIvaNa15.Text)
            Catch ex As Exception
                decIvaNa15 = 0
            End Try

            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")

            If strTipTer = "05" Then
                decIvaNaIm15 = decIvaNa15
                decIvaNa15 = 0
            End If

            Call Calcular_Totales()
        End If

    End Sub

    Private Sub txtIvaNa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same calculation as txtVa15_KeyDown, but at rate mIva1 and with the 10 fields. A base of
    ''' 500.00 at a rate of 8 gives 40.00.
    ''' </summary>
    Private Sub txtVa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa10 = CDec(txtVa10.Text)
            Catch ex As Exception
                decVa10 = 0
            End Try

            txtVa10.Text = Format(decVa10, "#,##0.00")

            decIva10 = decVa10 * mIva1 / 100
            txtIva10.Text = Format(decIva10, "#,##0.00")

            If strTipTer = "05" Then
                decVaIm10 = decVa10
                decVa10 = 0

                decIvaIm10 = decIva10
                decIva10 = 0
            End If

            Call Calcular_Totales()

        End If

    End Sub

    Private Sub txtVa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The reverse of txtVa10_KeyDown, with base = tax / (mIva1 / 100). A tax of 40.00 at 8 gives
    ''' 500.00.
    ''' </summary>
    Private Sub txtIva10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva10 = CDec(txtIva10.Text)
            Catch ex As Exception
                decIva10 = 0
            End Try

            txtIva10.Text = Format(decIva10, "#,##0.00")

            decVa10 = decIva10 / (mIva1 / 100)
            txtVa10.Text = Format(decVa10, "#,##0.00")

            If strTipTer = "05" Then
                decVaIm10 = decVa10
                decVa10 = 0

                decIvaIm10 = decIva10
                decIva10 = 0
            End If

            Call Calcular_Totales()
        End If

    End Sub

    Private Sub txtIva10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The counterpart of txtIvaNa15_KeyDown for the mIva1 rate. The value is moved to decIvaNaIm10
    ''' when strTipTer is "05".
    ''' </summary>
    Private Sub txtIvaNa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIvaNa10 = CDec(txtIvaNa10.Text)
            Catch ex As Exception
                decIvaNa10 = 0
            End Try

            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")

            If strTipTer = "05" Then
                decIvaNaIm10 = decIvaNa10
                decIvaNa10 = 0
            End If

            Call Calcular_Totales()
        End If

    End Sub

    Private Sub txtIvaNa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A 0% amount carries no tax, so only the base is stored. bolBanEx is raised before the
    ''' redistribution, and as in Proceso_Tot, strTipOpe "03" or "06" selects Asignar_Valores2
    ''' instead of Asignar_Valores before the totals are recomputed.
    ''' </summary>
    Private Sub txtVa0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa0.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa0 = CDec(txtVa0.Text)
            Catch ex As Exception
                decVa0 = 0
            End Try

            txtVa0.Text = Format(decVa0, "#,##0.00")

            If strTipTer = "05" Then
                decVaIm0 = decVa0
                decVa0 = 0
            End If

            bolBanEx = True

            Select Case strTipOpe
                Case "03", "06"
                    Call Asignar_Valores2()
                Case Else
                    Call Asignar_Valores()
            End Select
            Call Calcular_Totales()
        End If

    End Sub

    Private Sub txtVa0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa0.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Mirrors txtVa0_KeyDown for the exempt amount. Setting bolBanEx before the "05" move makes no
    ''' difference, because neither step reads the other.
    ''' </summary>
    Private Sub txtVaEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVaEx.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVaEx = CDec(txtVaEx.Text)
            Catch ex As Exception
                decVaEx = 0
            End Try

            txtVaEx.Text = Format(decVaEx, "#,##0.00")

            bolBanEx = True
            If strTipTer = "05" Then
                decVaImEx = decVaEx
                decVaEx = 0
            End If

            Select Case strTipOpe
                Case "03", "06"
                    Call Asignar_Valores2()
                Case Else
                    Call Asignar_Valores()
            End Select
            Call Calcular_Totales()

        End If

    End Sub

    Private Sub txtVaEx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaEx.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub mnuRepDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.WaitCursor

        Dim frmDot_ConsultarDiot As New frmDot_ConsultarDiot
        frmDot_ConsultarDiot.ShowDialog()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Passes the current supplier to the document lookup dialog through module variables, with
    ''' modTipRep = 0. After the modal dialog is disposed, modClaveDoc is taken as the document
    ''' number.
    ''' </summary>
    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click

        Cursor.Current = Cursors.WaitCursor

        modCvePrv = txtPrv.Text.Trim
        modNomPrv = lblNomPrv.Text.Trim

        Dim frmDot_ConsultarDocs As New frmDot_ConsultarDocs
        modClavePrv = txtPrv.Text.Trim
        modTipRep = 0
        frmDot_ConsultarDocs.ShowDialog()
        frmDot_ConsultarDocs.Dispose()
        txtFac.Text = modClaveDoc

        ' Leer documento
        strTip = "0"
        ' Repeats the load sequence of txtFac_KeyDown, so changes there must be copied here.
        ' modCvePrv and modNomPrv are cleared only when the document exists.
        Call Leer_Doc2()
        If bolExisteDoc = True Then

            tbaPrincipal.Buttons(2).Enabled = True
            GroupBox5.Enabled = False
            GroupBox9.Enabled = False

            Call Leer_Doc()

            Me.ErrorProv.SetError(Me.txtFac, "")
            txtTot.Enabled = False

            modCvePrv = ""
            modNomPrv = ""
            dtpFec.Focus()

        Else
            Beep()
            ErrorProv.SetError(txtFac, "No existe el documento")
            txtFac.Focus()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables save, delete and cancel and the tax fields. For strTipOpe "03" or "06" it then locks
    ''' the 0% and exempt boxes and rad3 and rad4 again, which is why the disabling must follow
    ''' ActivarInactivar_diot(True).
    ''' </summary>
    Private Sub Proceso_Tot()
        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(6).Enabled = True

        Call ActivarInactivar_diot(True)

        Select Case strTipOpe
            Case "03", "06"
                txtVa0.Enabled = False
                txtVaEx.Enabled = False
                rad3.Enabled = False
                rad4.Enabled = False
            Case Else
                txtVa0.Enabled = True
                txtVaEx.Enabled = True
                rad3.Enabled = True
                rad4.Enabled = True
        End Select

        Try

            ' An unparsable or zero total stops the routine with an error before any
            ' redistribution. A valid one is written back in "#,##0.00" form, so "1500" becomes
            ' "1,500.00". The radio handlers re-read that formatted text through CDec on later
            ' calls.
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0
        End Try

        If decTot = 0 Then
            Beep()
            Me.ErrorProv.SetError(Me.txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        End If

        Me.ErrorProv.SetError(Me.txtTot, "")
        txtTot.Text = Format(decTot, "#,##0.00")

        Select Case strTipOpe
            Case "03", "06"
                Call Asignar_Valores2()
            Case Else
                Call Asignar_Valores()
        End Select

    End Sub

    ''' <summary>
    ''' The supplier lookup returns its choice in modClavePrv, and an empty value means nothing was
    ''' chosen. Setting txtPrv.Text fires TextChanged, which already reads the supplier when the
    ''' length equals MaxLength, so the explicit calls below can run a second time.
    ''' </summary>
    Private Sub mnuPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrv.Click

        Dim frmDot_ConsultaProveedores As New frmDot_ConsultaProveedores
        frmDot_ConsultaProveedores.ShowDialog()

        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            Call ActivarInactivar_controles(True)
            Call Leer_Prv()
            txtPrv.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' After the supplier-creation dialog closes, the new key is not filled in. The user types it
    ''' or picks it through the lookup.
    ''' </summary>
    Private Sub mnuAltProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltProv.Click

        Dim frmDot_AltaProv As New frmDot_AltaProv
        frmDot_AltaProv.ShowDialog()

        txtPrv.Focus()

    End Sub

End Class
