' Runs the entry screen that records one supplier document and splits its amount by VAT rate. Load
' resets the form. The user then enters a supplier key, which is read and locked, and then a
' document number, which is refused if Leer_Doc2 finds it already exists. Next comes a total,
' which Proceso_Tot validates and distributes through Asignar_Valores or Asignar_Valores2
' depending on strTipOpe. Each rate box recomputes its base/VAT pair into shared decimal fields
' and calls Calcular_Totales. Toolbar save, confirmed delete and cancel all end in
' Proceso_Cancelar, returning focus to the supplier key.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Partial Public Class frmDot_Factura
	Inherits System.Windows.Forms.Form

	Private Sub frmCom_AltaDiot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The logo helper must load its image before clase_imgLogo is read into the picture box.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Same reset sequence as Proceso_Cancelar, so the form opens in the state it returns to
        ' after every save, delete or cancel.
        Inicializa_CamposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_diot(False)

        Conexion_a_Contabilidad()

        txtTot.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False

        ' Both branches disable GroupBox6 here; it is only enabled later, once a document number
        ' is accepted and strTipOpe is "85".
        If strTipOpe = "85" Then
            GroupBox6.Enabled = False
        Else
            GroupBox6.Enabled = False
        End If


        txtPrv.Enabled = True
        txtPrv.Text = ""

        'Asigna valores en los controles, del formulario...
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(4).Text = modNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
        sbaPrincipal.Panels(6).Text = mLicPc

        ' Rate captions come from mIva0 and mIva1 formatted with "#0", so a rate of 16 shows as
        ' "16%"; the third option is fixed at 0% and the fourth is the exempt case.
        rad1.Text = Format(mIva0, "#0").ToString & "%"
        rad2.Text = Format(mIva1, "#0").ToString & "%"
        rad3.Text = Format(0, "#0").ToString & "%"
        rad4.Text = "Exento"

        lblIva0.Text = "Tasa del " & Format(mIva0, "#0").ToString & "%"
        lblIva1.Text = "Tasa del " & Format(mIva1, "#0").ToString & "%"
        lblIva2.Text = "Tasa del " & Format(0, "#0").ToString & "%"
        lblIva3.Text = "Exento"

        txtPrv.Focus()

	End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim intNumeroBoton As Integer

        ' The action is chosen by the button's position in the toolbar: index 2 saves, 4 deletes,
        ' 6 cancels; other indices do nothing.
        intNumeroBoton = tbaPrincipal.Buttons.IndexOf(e.Button)

        Select Case intNumeroBoton
            Case 2
                Try
                    ' ValidaCampos gates the save. If Proceso_Grabar throws, the catch skips
                    ' Proceso_Cancelar, so the typed data stays on screen after the error message.
                    If Not ValidaCampos() Then Exit Sub
                    Proceso_Grabar()
                    Proceso_Cancelar()

                    ErrorProv.SetError(txtTot, "")

                Catch ex As Exception
                    MessageBox.Show("No se pudo grabar el documento." & vbCr & ex.Message, "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 4
                ' Leer_Pag sets bolExistePag and fills davPag, whose row count is quoted in the
                ' warning so the user knows how many payments are involved.
                Leer_Pag()
                If bolExistePag Then
                    Respuesta = MessageBox.Show("El documento " & txtFac.Text.Trim() & ", " & vbCr & _
                        "tiene " & davPag.Count.ToString() & " pagos aplicados." & vbCr & _
                        "El sistema borrará el documento" & vbCr & "seleccionado, y los pagos.", "Confirmar...", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Else
                    Respuesta = MessageBox.Show("Desea borrar el documento " & txtFac.Text.Trim() & " ?", "Confirmar...", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If

                ' MessageBox returns a DialogResult; DialogResult.Yes and MsgBoxResult.Yes share
                ' the value 6, so this comparison holds under Option Strict Off.
                If Respuesta = MsgBoxResult.Yes Then
                    Proceso_Borrar()
                    Proceso_Cancelar()
                End If
            Case 6
                Try
                    ' Errors during a cancel are swallowed so the toolbar never shows a message
                    ' for a plain reset.
                    Proceso_Cancelar()
                    ErrorProv.SetError(txtTot, "")
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Returns the form to its initial state: fields cleared, detail and DIOT controls disabled,
    ''' total locked, and only the supplier key editable and focused.
    ''' </summary>
    Private Sub Proceso_Cancelar()
        Inicializa_CamposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_diot(False)

        txtTot.Enabled = False
        GroupBox4.Enabled = False
        GroupBox5.Enabled = False

        If strTipOpe = "85" Then
            GroupBox6.Enabled = False
        Else
            GroupBox6.Enabled = False
        End If

        txtPrv.Enabled = True
        txtPrv.Text = ""
        txtPrv.Focus()
    End Sub

    Private Sub Proceso_Borrar()
        ' The row is identified by supplier key plus document number, both trimmed and passed
        ' through PreparaStr before being joined into the statement.
        strDoc = "DELETE DotDoc " & _
        "WHERE DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim()) & " " & _
        "AND DotDoc_Doc = " & PreparaStr(txtFac.Text.Trim())
        ' The statement is stored both as the adapter's DeleteCommand and in strDatos;
        ' Actualiza_datos is what carries it out.
        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDDot)
        strDatos = strDoc
        Actualiza_datos()
    End Sub

	Private Sub txtPrv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' Fires as soon as the key reaches the box's MaxLength, whether typed or set by padding or
        ' the supplier lookup, so no Enter press is needed at full length.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            ActivarInactivar_controles(True)
            Leer_Prv()
            ' Toolbar index 6 is the cancel button; it becomes available once a supplier is
            ' loaded.
            tbaPrincipal.Buttons.Item(6).Enabled = True

            ' Locking the key prevents changing the supplier mid-document; only Proceso_Cancelar
            ' re-enables it.
            txtPrv.Enabled = False
            txtFac.Focus()
        End If
	End Sub

	Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                ' Left-pads with zeros to five characters, e.g. "42" becomes "00042", which then
                ' fires TextChanged. This assumes the text is at most five characters, because
                ' StrDup rejects a negative count.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            End If
        End If
	End Sub

	Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        ' Enter, Tab and Escape are swallowed here because KeyDown/KeyUp handle them; only digits
        ' and control keys such as Backspace reach the text.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
	End Sub

	Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            ' strTip is set to "0" before Leer_Doc2 runs the duplicate check, which reports its
            ' result through bolExisteDoc.
            strTip = "0"
            Leer_Doc2()
            If bolExisteDoc = True Then
                Beep()
                ErrorProv.SetError(txtFac, "Ya existe el documento")
                txtFac.Focus()
            Else
                ErrorProv.SetError(txtFac, "")
                ' Only a new document number reaches Leer_Doc and unlocks the total; a duplicate
                ' keeps focus on the number with an error marker.
                Leer_Doc()
                txtTot.Enabled = True
                GroupBox5.Enabled = True

                ' Operation type "85" is the only one that enables GroupBox6.
                If strTipOpe = "85" Then
                    GroupBox6.Enabled = True
                Else
                    GroupBox6.Enabled = False
                End If
                txtTot.Focus()
            End If
        End If
	End Sub

	Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
	End Sub

    Private Sub txtFac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyUp
        Dim KeyCode As Integer = e.KeyCode

        ' Up or Escape from the document number abandons the whole entry, including the locked
        ' supplier key.
        If (KeyCode = Keys.Up) Or (KeyCode = Keys.Escape) Then
            Proceso_Cancelar()
            txtPrv.Focus()
        End If
    End Sub

    Private Sub txtTot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            ' Enter or Down on the total triggers validation and the split across rates.
            Proceso_Tot()
        End If
    End Sub

    Private Sub txtTot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTot.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            ' Amount fields also accept "." and "-", but this filter does not enforce a
            ' well-formed number. Input such as "1.2.3" fails CDec later and is then treated as
            ' zero.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtTot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyUp
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Up) Or (KeyCode = Keys.Escape) Then
        End If
    End Sub

    Private Sub chkFlete_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkFlete.CheckedChanged
        ' Only reacts once a nonzero total exists; it clears any manual 0% and exempt amounts and
        ' reruns the split. A radio switch raises CheckedChanged on both the old and the new
        ' option, so the split can run twice.
        If decTot <> 0 Then
            decVa0 = 0 : txtVa0.Text = ""
            decVaEx = 0 : txtVaEx.Text = ""
            Proceso_Tot()
        End If
    End Sub

    Private Sub rad1_CheckedChanged(sender As Object, e As System.EventArgs) Handles rad1.CheckedChanged
        If decTot <> 0 Then
            decVa0 = 0 : txtVa0.Text = ""
            decVaEx = 0 : txtVaEx.Text = ""
            Proceso_Tot()
        End If
    End Sub

    Private Sub rad2_CheckedChanged(sender As Object, e As System.EventArgs) Handles rad2.CheckedChanged
        If decTot <> 0 Then
            decVa0 = 0 : txtVa0.Text = ""
            decVaEx = 0 : txtVaEx.Text = ""
            Proceso_Tot()
        End If
    End Sub

    Private Sub rad3_CheckedChanged(sender As Object, e As System.EventArgs) Handles rad3.CheckedChanged
        ' Selecting 0% clears only the exempt amount, keeping any 0% value the user typed.
        If decTot <> 0 Then
            decVaEx = 0 : txtVaEx.Text = ""
            Proceso_Tot()
        End If
    End Sub

    Private Sub rad4_CheckedChanged(sender As Object, e As System.EventArgs) Handles rad4.CheckedChanged
        If decTot <> 0 Then
            ' Selecting exempt clears only the 0% amount, the mirror of rad3.
            decVa0 = 0 : txtVa0.Text = ""
            Proceso_Tot()
        End If
    End Sub

    Private Sub txtVa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa15.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                ' Unparsable or empty text becomes 0 rather than raising, so the VAT box below is
                ' recomputed as 0.00.
                decVa15 = CDec(txtVa15.Text)
            Catch ex As Exception
                decVa15 = 0.0
            End Try

            txtVa15.Text = Format(decVa15, "#,##0.00")
            ' VAT is derived from the base at rate mIva0: for example, a base of 1,000.00 at a
            ' rate of 16 gives 160.00.
            decIva15 = (decVa15 * mIva0) / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")

            ' For tax type "05" the computed pair is moved into the import fields and the regular
            ' fields are reset to zero. The boxes still display the amounts, so Calcular_Totales
            ' totals them under the import fields.
            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaIm15 = decVa15 : decVa15 = Nothing
                decIvaIm15 = decIva15 : decIva15 = Nothing
            End If

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa15.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIva15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva15.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decIva15 = CDec(txtIva15.Text)
            Catch ex As Exception
                decIva15 = 0.0
            End Try

            txtIva15.Text = Format(decIva15, "#,##0.00")
            ' Reverse of txtVa15: the base is recovered from the VAT, e.g. 160.00 / (16 / 100) =
            ' 1,000.00.
            decVa15 = (decIva15 / (mIva0 / 100))
            txtVa15.Text = Format(decVa15, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaIm15 = decVa15 : decVa15 = Nothing
                decIvaIm15 = decIva15 : decIva15 = Nothing
            End If
            
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIva15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva15.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIvaNa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa15.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decIvaNa15 = CDec(txtIvaNa15.Text)
            Catch ex As Exception
                decIvaNa15 = 0.0
            End Try

            ' Non-creditable VAT at this rate has no paired base; it is only formatted, optionally
            ' moved to the import field, and totalled.
            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decIvaNaIm15 = decIvaNa15 : decIvaNa15 = Nothing
            End If

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIvaNa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa15.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtVa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa10.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decVa10 = CDec(txtVa10.Text)
            Catch ex As Exception
                decVa10 = 0.0
            End Try

            txtVa10.Text = Format(decVa10, "#,##0.00")
            ' Same derivation as the first rate but using mIva1; for example, a base of 500.00 at
            ' a rate of 8 gives 40.00.
            decIva10 = (decVa10 * mIva1) / 100
            txtIva10.Text = Format(decIva10, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaIm10 = decVa10 : decVa10 = Nothing
                decIvaIm10 = decIva10 : decIva10 = Nothing
            End If

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa10.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIva10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva10.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decIva10 = CDec(txtIva10.Text)
            Catch ex As Exception
                decIva10 = 0.0
            End Try

            txtIva10.Text = Format(decIva10, "#,##0.00")
            ' Base recovered from the VAT at mIva1, e.g. 40.00 / (8 / 100) = 500.00.
            decVa10 = (decIva10 / (mIva1 / 100))
            txtVa10.Text = Format(decVa10, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaIm10 = decVa10 : decVa10 = Nothing
                decIvaIm10 = decIva10 : decIva10 = Nothing
            End If

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIva10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva10.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtIvaNa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa10.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decIvaNa10 = CDec(txtIvaNa10.Text)
            Catch ex As Exception
                decIvaNa10 = 0.0
            End Try

            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decIvaNaIm10 = decIvaNa10 : decIvaNa10 = Nothing
            End If

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIvaNa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa10.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtVa0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa0.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decVa0 = CDec(txtVa0.Text)
            Catch ex As Exception
                decVa0 = 0.0
            End Try

            txtVa0.Text = Format(decVa0, "#,##0.00")

            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaIm0 = decVa0 : decVa0 = Nothing
            End If

            ' bolBanEx is raised before redistributing so that the redistribution runs with this
            ' flag set after a manual 0% or exempt entry.
            bolBanEx = True

            ' Types "03" and "06" use Asignar_Valores2; all other operation types use
            ' Asignar_Valores, matching Proceso_Tot.
            Select Case strTipOpe
                Case "03", "06"
                    Asignar_Valores2()
                Case Else
                    Asignar_Valores()
            End Select

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa0.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtVaEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVaEx.KeyDown
        Dim KeyCode As Integer = e.KeyCode

        If (KeyCode = Keys.Enter) Or (KeyCode = Keys.Down) Then
            Try
                decVaEx = CDec(txtVaEx.Text)
            Catch ex As Exception
                decVaEx = 0.0
            End Try

            txtVaEx.Text = Format(decVaEx, "#,##0.00")
            ' Same flow as the 0% box; here the flag is set before the import transfer, which does
            ' not change the outcome.
            bolBanEx = True

            If strTipTer = "05" Then 'Proveedores de Importación...
                decVaImEx = decVaEx : decVaEx = Nothing
            End If

            Select Case strTipOpe
                Case "03", "06"
                    Asignar_Valores2()
                Case Else
                    Asignar_Valores()
            End Select

            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVaEx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaEx.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." _
            Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub mnuRepDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The wait cursor is shown only while the report dialog opens and is restored after it
        ' closes.
        Cursor.Current = Cursors.WaitCursor
        Dim frmR As New frmDot_ConsultarDiot
        frmR.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Cursor.Current = Cursors.WaitCursor
        ' The supplier key and name are handed to the document lookup through module-level
        ' variables, and modTipRep 0 is set before it is shown.
        modCvePrv = txtPrv.Text.Trim()
        modNomPrv = lblNomPrv.Text.Trim()

        Dim frmD As New frmDot_ConsultarDocs
        modClavePrv = txtPrv.Text.Trim()
        modTipRep = 0
        frmD.ShowDialog()
        frmD.Dispose()

        ' The lookup returns its choice in modClaveDoc, which then goes through the same duplicate
        ' check as typing a number and pressing Enter.
        txtFac.Text = modClaveDoc
        strTip = "0"
        Leer_Doc2()

        If bolExisteDoc = True Then
            Beep()
            ErrorProv.SetError(txtFac, "Ya existe el documento")
            txtFac.Focus()
        Else
            Leer_Doc()
            ErrorProv.SetError(txtFac, "")
            txtTot.Enabled = True
            GroupBox5.Enabled = True

            If strTipOpe = "85" Then
                GroupBox6.Enabled = True
            Else
                GroupBox6.Enabled = False
            End If

            ' The shared supplier key and name are cleared only when the chosen document is new;
            ' after a duplicate they keep their values.
            modCvePrv = ""
            modNomPrv = ""
            txtTot.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Proceso_Tot()
        ' Enables save (2) and cancel (6) and disables delete (4) before validating, so these
        ' button states apply even if the total turns out to be zero.
        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = True

        ActivarInactivar_diot(True)

        ' For operation types "03" and "06" the 0% and exempt inputs and their options are locked,
        ' leaving only the taxed rates available.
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
            ' A formatted value such as "1,234.5" parses to 1234.5 and is rewritten as "1,234.50";
            ' empty or invalid text becomes 0.
            decTot = CDec(txtTot.Text)
        Catch ex As Exception
            decTot = 0.0
        End Try

        ' A zero total stops here with an error marker, before any distribution, since there would
        ' be nothing to split.
        If decTot = 0 Then
            Beep()
            ErrorProv.SetError(txtTot, "Debe indicar un valor diferente a cero")
            txtTot.Focus()
            Exit Sub
        End If

        ErrorProv.SetError(txtTot, "")
        txtTot.Text = Format(decTot, "#,##0.00")

        Select Case strTipOpe
            Case "03", "06"
                Asignar_Valores2()
            Case Else
                Asignar_Valores()
        End Select
    End Sub

    Private Sub mnuPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrv.Click
        Dim frmProveedores As New frmDot_ConsultaProveedores
        frmProveedores.ShowDialog()

        ' An empty modClavePrv after the dialog is read as no selection; otherwise the chosen key
        ' is loaded and the key box locked as if typed.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            ActivarInactivar_controles(True)
            Leer_Prv()

            txtPrv.Enabled = False
        End If
    End Sub

    Private Sub mnuAltProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltProv.Click
        Dim frmAP As New frmDot_AltaProv
        ' After registering a new supplier, focus returns to the key so it can be entered.
        frmAP.ShowDialog()
        txtPrv.Focus()
    End Sub

    Private Sub Define_conexion()
        ' The server name and SQL password are read first, because all three connection strings
        ' below are built from modSvrSql and modPswSql.
        claLic.Leer_servidor()

        'Conexión a tabla de Seguridad 
        modstrBDSEG = "BDSeg"
        ' Three connection strings differ only in Initial Catalog: security, operations and DIOT
        ' databases on the same server and login.
        modstrCnnBDSEG = "Data Source=" & modSvrSql & _
        ";User ID=sa;Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDSEG

        'Conexión a tabla de Operaciones 
        modstrBDOPE = "BDOpe"
        modstrCnnBDOpe = "Data Source=" & modSvrSql & _
        ";User ID=sa;Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDOPE

        'Conexión a tabla de Bases de datos de la DIOT 
        modstrBDDOT = "BDDot"
        modstrCnnBDDOT = "Data Source=" & modSvrSql & _
        ";User ID=sa;Password=" & modPswSql & _
        ";Initial Catalog=" & modstrBDDOT

        ' Asigna_modCnx runs after all three strings are set, then status panels 4 and 5 are
        ' refreshed with the server names.
        Asigna_modCnx()
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
    End Sub
End Class
