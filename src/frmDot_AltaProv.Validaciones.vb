' Validation and support routines for the provider form. One group loads the vwSel view into
' grdSel and maps its rows onto ten numbered checkboxes, held in ctrlSel and mirrored as a "0"/"1"
' string in modVecSel. Another group checks the required fields through ErrorProv with texts from
' MsgErr, records the user's activity and tells whether the provider already has invoices. The
' rest drive two four-segment accounting-account entries: each full segment triggers a
' stored-procedure lookup through Leer_NomCta, and focus moves forward or back between segments.
' Asignar_Sel and Msg_Error must run before any routine that indexes ctrlSel or reads MsgErr.
Imports System.Data.SqlClient

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

#Region " Procedimientos privados "

    ''' <summary>
    ''' Loads every vwSel row whose aCve is less than or equal to strMax into a fresh DataSet table
    ''' named "grdSel", binds its DefaultView to grdSel and keeps the result in datSel and davSel.
    ''' The connection, adapter and DataSet are released in Finally whether the load succeeds or
    ''' fails.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpeSel.ConnectionString = modstrCnnBDOpe 'ConnectionString BD Operativa
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel WHERE aCve <= " & PreparaStr(strMax)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()

            'Extrae los registros de la tabla
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")

            If Not (dasSel Is Nothing) Then 'Permite que se haga referencia al DataView por Índice
                davSel = New DataView
                davSel = dasSel.Tables("grdSel").DefaultView

                'Establecemos las propiedades del grid
                grdSel.DataSource = davSel    'Montamos el control
                ' An empty result leaves the grid disabled, and the first row is selected only
                ' when one exists, so Select(0) never runs on an empty grid.
                grdSel.Enabled = davSel.Count > 0
                'Seleccionamos la primer línea (si hay; en Mono un grid vacío da CurrentRowIndex 0, no -1).
                If davSel.Count > 0 Then grdSel.Select(0)
            End If

        Catch myErr As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description,
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs after a failed Open as well, so these objects must already
            ' exist when the routine is entered.
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as Exhibe_grid, except it keeps only rows whose aCve equals "0000" rather
    ''' than a range bounded by strMax.
    ''' </summary>
    Private Sub Exhibe_grid2()
        Try
            cnnBDOpeSel.ConnectionString = modstrCnnBDOpe 'ConnectionString BD Operativa
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM vwSel WHERE aCve = " & PreparaStr("0000")
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dasSel = New DataSet()

            'Extrae los registros de la tabla
            dapSel.Fill(dasSel, "grdSel")
            datSel = dasSel.Tables("grdSel")

            If Not (dasSel Is Nothing) Then 'Permite que se haga referencia al DataView por Índice
                davSel = New DataView
                davSel = dasSel.Tables("grdSel").DefaultView

                'Establecemos las propiedades del grid
                grdSel.DataSource = davSel    'Montamos el control
                grdSel.Enabled = davSel.Count > 0
                'Seleccionamos la primer línea.
                If davSel.Count > 0 Then grdSel.Select(0)
            End If

        Catch myErr As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description,
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSel.Dispose()
            dasSel.Dispose()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    'En esta funcion se habilitan los controles de Sel
    Private Sub Habilitar_Sel()

        ' Every checkbox is turned off first, so only the ones named by a row of vwSel end up
        ' enabled after the loop.
        Inhabilitar_Sel() ' Llamamos al método de deshabilitar botones

        Try
            cnnBDOpeSel.ConnectionString = modstrCnnBDOpe 'ConnectionString BD Operativa
            cnnBDOpeSel.Open()

            ' The adapter's command is set but never filled here; the rows are read only through
            ' the data reader on cmdSel.
            strSel = "SELECT * FROM vwSel"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()            'Lee los registros del datareader
            If (darSel.HasRows = True) Then
                Do While darSel.Read()            '0=Permisos
                    strSel = darSel.GetString(0)
                    ' The first column holds a checkbox number as text, and Val parses it for the
                    ' range check. For example, a row "3" enables CheckBox3, while "0" or any
                    ' number above intMax is skipped so ctrlSel is never indexed out of range.
                    If Val(strSel) >= 1 AndAlso Val(strSel) <= intMax Then 'Para que no se salga del arreglo
                        ctrlSel(strSel).Enabled = True
                    End If
                Loop
            End If
        Catch myErr As Exception
            MessageBox.Show(myErr.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies modVecSel onto the checkboxes one character per box: position i set to "1" checks
    ''' ctrlSel(i), and any other character unchecks it. For example, "1010000000" checks only
    ''' CheckBox1 and CheckBox3.
    ''' </summary>
    Private Sub Exhibir_VecSel()
        For intI = 1 To intMax
            ' If modVecSel is shorter than intMax, Mid returns an empty string for the missing
            ' positions, so those boxes end up unchecked.
            If Mid(modVecSel, intI, 1) = "1" Then
                ctrlSel(intI).Checked = True
            Else
                ctrlSel(intI).Checked = False
            End If
        Next intI
    End Sub

    Private Sub Inhabilitar_Sel()
        For intI = 1 To intMax
        ctrlSel(intI).Enabled = False
        Next intI
    End Sub

    ''' <summary>
    ''' Does the reverse of Exhibir_VecSel by writing each checkbox state back into modVecSel in
    ''' place. Because the Mid statement never lengthens a string, modVecSel must already hold at
    ''' least intMax characters, or the extra positions are lost.
    ''' </summary>
    Private Sub Asignar_VecSel()
        For intI = 1 To intMax
            If ctrlSel(intI).Checked = True Then
                Mid(modVecSel, intI, 1) = "1"
            Else
                Mid(modVecSel, intI, 1) = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the query held in strIvas on its own connection and closes the reader in Finally. The
    ''' caller must set strIvas before calling.
    ''' </summary>
    Private Sub Leer_Iva()

        Try
            cnnBDOpeIvas.ConnectionString = modstrCnnBDOpe 'ConnectionString BD Operativa
            cnnBDOpeIvas.Open()

            '1=Iva 2=Clave ISR
            cmdIvas = New SqlCommand(strIvas, cnnBDOpeIvas)
            dapIvas.SelectCommand = New SqlCommand(strIvas, cnnBDOpeIvas)
            darIvas = cmdIvas.ExecuteReader()            'Lee los registros del datareader
        Catch myErr As Exception
            MessageBox.Show(myErr.Message.ToString)
        Finally
            cmdIvas.Dispose()
            dapIvas.Dispose()
            If darIvas IsNot Nothing Then darIvas.Close()
            cnnBDOpeIvas.Close()
            cnnBDOpeIvas.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Shows a message chosen by intMensaje. A value of 1 stores the Yes/No answer in Respuesta, 2
    ''' only warns that the record is related, and any other value shows nothing and leaves
    ''' Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!",
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!",
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, so the user sees one
    ''' error icon at a time. A field that passes has any earlier error cleared.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If txtNom.Text = "" Then
            Call Beep()
            ErrorProv.SetError(txtNom, MsgErr(0))
            Return False 'Debe de terminar la función
        Else
            ErrorProv.SetError(txtNom, "")
        End If

        If txtCiu.Text = "" Then
            Call Beep()
            ErrorProv.SetError(txtCiu, MsgErr(0))
            Return False 'Debe de terminar la función
        Else
            ErrorProv.SetError(txtCiu, "")
        End If


        ' Leer_Ciudad is expected to fill lblCiu with the city name, and the check below treats an
        ' empty lblCiu as a city code that does not exist.
        Call Leer_Ciudad()

        If lblCiu.Text = "" Then
            Call Beep()
            ErrorProv.SetError(txtCiu, MsgErr(6))
            Return False 'Debe de terminar la función
        Else
            ErrorProv.SetError(txtCiu, "")
        End If

        ' Rejects the combination where both combos are at index 1. For example,
        ' cmbTipTer.SelectedIndex = 1 with cmbTipOpe.SelectedIndex = 1 returns False; the
        ' cmbTipOpe error is touched only when cmbTipTer is at index 1.
        If cmbTipTer.SelectedIndex = 1 Then
            If cmbTipOpe.SelectedIndex = 1 Then
                Call Beep()
                ErrorProv.SetError(cmbTipOpe, "No es permitido si el Tipo de Tercero es 05 Proveedor Extranjero")
                Return False
            Else
                ErrorProv.SetError(cmbTipOpe, "")
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Fills the shared message table; in this file the validators read only entries 0 and 6.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Repeats only the empty-field part of ValidaCampos for the city code, without looking the
    ''' code up.
    ''' </summary>
    Private Function Valida_ClaveCiudad() As Boolean
        If txtCiu.Text = "" Then
            Call Beep()
            ErrorProv.SetError(txtCiu, MsgErr(0))
            Return False 'Debe de terminar la función
        Else
            ErrorProv.SetError(txtCiu, "")
        End If

        Return True
    End Function

    ' Procedimiento que carga las variables objeto con los controles
    Private Sub Asignar_Sel()
        ' Index 0 of ctrlSel is left unused, so the checkbox numbers 1 to 10 match the positions
        ' in modVecSel and the numbers read from vwSel.
        ctrlSel(1) = CheckBox1
        ctrlSel(2) = CheckBox2
        ctrlSel(3) = CheckBox3
        ctrlSel(4) = CheckBox4
        ctrlSel(5) = CheckBox5
        ctrlSel(6) = CheckBox6
        ctrlSel(7) = CheckBox7
        ctrlSel(8) = CheckBox8
        ctrlSel(9) = CheckBox9
        ctrlSel(10) = CheckBox10
    End Sub

    ''' <summary>
    ''' Relies on an earlier lookup having filled lblCiu; this routine does not query anything
    ''' itself.
    ''' </summary>
    Private Function Valida_RegistroCiudad() As Boolean
        'Verifica si el número de ciudad tiene existencia en el catálogo

        If lblCiu.Text = "" Then
            Call Beep()
            ErrorProv.SetError(txtCiu, MsgErr(6))
            Return False
        Else
            ErrorProv.SetError(txtCiu, "")
        End If

        Return True
    End Function

    Private Function Valida_ClaveIva() As Boolean

    End Function

    Private Function Valida_RegistroIva() As Boolean
    End Function

    ''' <summary>
    ''' Copies the current user's number and name, together with strTipo and strActividad, into
    ''' claRegSeg and asks it to record them. Callers set strTipo and strActividad before calling.
    ''' </summary>
    Private Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad
        claRegSeg.Registra_Seguridad()
    End Sub

    Private Sub Leer_CdxFactura() 'Lee tabla
        ' bolFac is reset before the query, so any failure leaves it False.
        bolFac = False
        Try
            cnnBDOpeFolio.ConnectionString = modstrCnnBDOpe 'ConnectionString BD Operativa
            cnnBDOpeFolio.Open()

            strFolioF = "SELECT * FROM OpeFacturas " &
            "WHERE OpeFacturas_Ope = @Ope"
            cmdFolioF = New SqlCommand(strFolioF, cnnBDOpeFolio)
            ' The provider key from txtPrv is passed as the @Ope parameter and is not concatenated
            ' into the SQL text.
            cmdFolioF.Parameters.AddWithValue("@Ope", txtPrv.Text)
            dapFolioF.SelectCommand = New SqlCommand(strFolioF, cnnBDOpeFolio)
            dapFolioF.SelectCommand.Parameters.AddWithValue("@Ope", txtPrv.Text)
            darFolioF = cmdFolioF.ExecuteReader()

            ' Only whether any OpeFacturas row exists for the provider matters; no row is read.
            If darFolioF.HasRows = True Then
                bolFac = True
            End If
        Catch myErr As Exception
            MessageBox.Show(myErr.Message.ToString)
        Finally
            cmdFolioF.Dispose()
            dapFolioF.Dispose()
            darFolioF.Close()
            cnnBDOpeFolio.Close()
            cnnBDOpeFolio.Dispose()
        End Try
    End Sub

#Region "Cuentas contables para gastos en el extranjero"

    ''' <summary>
    ''' Looks up the major account only once the first segment is full. On success it shows the name
    ''' and moves to segment two; otherwise the text is selected so the next keystroke replaces it.
    ''' </summary>
    Private Sub txtCc1_TextChanged(sender As Object, e As EventArgs) Handles txtCc1.TextChanged
        If (Len(txtCc1.Text) = (txtCc1.MaxLength)) Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In Visual Basic an empty string compares equal to Nothing, so a blank name is
            ' treated the same as a missing account.
            If strCtaM123 <> Nothing Then
                lblMayor.Text = strCtaM123.Trim()
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab,
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves on only when the segment has four characters; otherwise focus stays put.
    ''' </summary>
    Private Sub txtCc1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCc1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed, digits and control keys such as Backspace pass through,
    ''' and every other character is blocked.
    ''' </summary>
    Private Sub txtCc1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the account from segments one and two joined by a space. For example, "1234" and
    ''' "0007" become "1234 0007", which is passed to sp_NomSub.
    ''' </summary>
    Private Sub txtCc2_TextChanged(sender As Object, e As EventArgs) Handles txtCc2.TextChanged
        If (Len(txtCc2.Text) = (txtCc2.MaxLength)) Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim()
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text raises TextChanged again, but a length of zero is below
                ' MaxLength, so no second lookup runs.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down on segment two decides what happens from its length: empty, partial or full.
    ''' </summary>
    Private Sub txtCc2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                ' An empty second segment means only the major account was entered. Its
                ' description is fetched for the message and saved in strDescContab, and the entry
                ' is refused.
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    strDescContab = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) &
                                    "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) &
                                    "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                    txtCc2.Focus()
                Case 1 To 3
                    ' Left-pads a partial segment with zeros to four digits; for example, "7"
                    ' becomes "0007". When that length equals MaxLength, the TextChanged it raises
                    ' runs the lookup.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Segment two cannot be entered while segment one is empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(sender As Object, e As EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Same as the segment-two lookup, but uses all three segments and sp_NomSubSub, and on success
    ''' moves to segment four.
    ''' </summary>
    Private Sub txtCc3_TextChanged(sender As Object, e As EventArgs) Handles txtCc3.TextChanged
        If (Len(txtCc3.Text) = (txtCc3.MaxLength)) Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim()
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty third segment asks Verifica_Cc whether the two-segment account exists and whether
    ''' it has sub-accounts, reading the results from bolExisteNivInf and bolExisteCnt.
    ''' </summary>
    Private Sub txtCc3_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    ' Three outcomes: an account with sub-accounts is refused as not being the
                    ' last level; an account without sub-accounts that does not exist clears
                    ' segment two; an account without sub-accounts that exists is accepted with no
                    ' message.
                    If Not bolExisteNivInf Then
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                        "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) &
                                        "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) &
                                        "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                        txtCc3.Focus()
                    End If
                Case 1 To 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends focus back to the first segment that is not ready. An empty segment one wins; if
    ''' segment one does not hold four characters, segment two is cleared and takes the focus.
    ''' </summary>
    Private Sub txtCc3_GotFocus(sender As Object, e As EventArgs) Handles txtCc3.GotFocus
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
            End If
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the full four-segment account through sp_NomSubSubSub. Being the last segment, a
    ''' hit does not move focus; it also stores the name in strDesc for later messages.
    ''' </summary>
    Private Sub txtCc4_TextChanged(sender As Object, e As EventArgs) Handles txtCc4.TextChanged
        If (Len(txtCc4.Text) = (txtCc4.MaxLength)) Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim()
                strDesc = strCtaM123.Trim()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                "Cuenta contable no autorizada",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rules as segment three's Enter handling. A full fourth segment additionally
    ''' runs Verifica_Cc on the complete account.
    ''' </summary>
    Private Sub txtCc4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc4.Text)
                Case 0
                    Verifica_Cc()
                    If Not bolExisteNivInf Then
                        If Not bolExisteCnt Then
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) &
                                        "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) &
                                        "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                        txtCc4.Focus()
                    End If
                Case 1 To 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    Verifica_Cc()
            End Select
        End If
    End Sub

    Private Sub txtCc4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                ' Keys that are allowed are also passed to the form's own KeyPress processing; the
                ' other segments do not do this.
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entering segment four with segment three empty sends focus to the earliest empty segment. If
    ''' segment three has text, focus stays here.
    ''' </summary>
    Private Sub txtCc4_GotFocus(sender As Object, e As EventArgs) Handles txtCc4.GotFocus
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

#End Region


#Region "Cuentas contables para el extranjero por compras en el extranjero"

    'Sólo se acopió en Compras en el extranjerona, sólo el año 2023
    'Si se requiere para los años previos hay que acomodar la información

    Private Sub txtCc1x_TextChanged(sender As Object, e As EventArgs) Handles txtCc1x.TextChanged
        ' Mirrors txtCc1_TextChanged for the foreign-purchase account, writing to lblMayorx and
        ' moving on to txtcc2x.
        If (Len(txtCc1x.Text) = (txtCc1x.MaxLength)) Then
            strCtaContab = txtCc1x.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblMayorx.Text = strCtaM123.Trim()
                txtcc2x.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab,
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1x.SelectAll()
                txtCc1x.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves to the second foreign-purchase segment only once four characters are
    ''' entered.
    ''' </summary>
    Private Sub txtCc1x_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCc1x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1x.Text) = 4 Then
                txtcc2x.Focus()
            Else
                txtCc1x.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same key filter as the expense segments: digits and control keys only.
    ''' </summary>
    Private Sub txtCc1x_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCc1x.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the major account plus sub-account through sp_NomSub. On a miss it clears the
    ''' segment, which fires TextChanged again harmlessly because the length is then zero.
    ''' </summary>
    Private Sub txtCc2x_TextChanged(sender As Object, e As EventArgs) Handles txtcc2x.TextChanged
        If (Len(txtcc2x.Text) = (txtcc2x.MaxLength)) Then
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1x.Text = strCtaM123.Trim()
                txtcc3x.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab,
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc2x.Text = ""
                txtcc2x.SelectAll()
                txtcc2x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2x_KeyUp(sender As Object, e As KeyEventArgs) Handles txtcc2x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1x.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same length rules as txtCc2_KeyDown, but the major-only case stores its description
    ''' in strDescCompDlls instead of strDescContab.
    ''' </summary>
    Private Sub txtCc2x_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcc2x.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtcc2x.Text)
                Case 0
                    strCtaContab = txtCc1x.Text
                    Leer_CtaContab()
                    strDescCompDlls = strDesc
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) &
                                "La cuenta " & txtCc1x.Text & " " & strDesc & Chr(13) &
                                "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                    txtcc2x.Focus()
                Case 1 To 3
                    ' For example, "42" becomes "0042", and if that fills MaxLength, TextChanged
                    ' runs the lookup.
                    txtcc2x.Text = StrDup(4 - Len(txtcc2x.Text), "0") & txtcc2x.Text
                Case txtcc2x.MaxLength
                    txtcc3x.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2x_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcc2x.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The second foreign-purchase segment cannot be entered while the first is empty.
    ''' </summary>
    Private Sub txtCc2x_GotFocus(sender As Object, e As EventArgs) Handles txtcc2x.GotFocus
        If Len(txtCc1x.Text) = 0 Then txtCc1x.Focus()
    End Sub

#End Region

#End Region

End Class
