''' <summary>
''' Windows form that creates, edits and deletes zone records in the operations table OpeZon, each
''' optionally tied to a four-level accounting account checked against the accounting catalog. When
''' txtCve holds a full key, Leer_Zona loads the zone and sets bolExisteZon, and Proceso_grabar
''' later uses that flag to choose between an UPDATE and an INSERT. The account is typed in four
''' segment boxes whose TextChanged handlers fetch each level's name through stored procedures,
''' while Verifica_Cc and Leer_NivelInf refuse accounts that still have subaccounts. Most methods
''' pass data through shared fields such as strCtaContab, strDesc, strCtaM123 and bolExisteNivInf
''' instead of parameters, so the order of calls matters. Accounting checks run only while
''' Conexion_a_Contabilidad leaves staCnx at "1".
''' </summary>
Public Class frmDot_AltaZona

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection to the operations database. Leer_Zona, Existe_Zona and Actualiza_datos each set
    ''' its string from modstrCnnBDOpe and open it, then close and dispose it in their Finally
    ''' blocks, so no connection stays open between calls.
    ''' </summary>
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapZon As New SqlClient.SqlDataAdapter
    Private cmdZon As New SqlClient.SqlCommand
    Private darZon As SqlClient.SqlDataReader
    Private dasZon As New DataSet

    ''' <summary>
    ''' SQL text for zone work. Proceso_borrar also puts its usage queries here for Existe_Zona to
    ''' run, so it must be set right before each call.
    ''' </summary>
    Private strZon As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Leer_Zona sets this when the typed key exists, and Proceso_grabar reads it to choose UPDATE
    ''' or INSERT. Existe_Zona reuses it for "the query returned rows", which overwrites the earlier
    ''' value.
    ''' </summary>
    Private bolExisteZon As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Untyped, so it holds the DialogResult from MessageBox.Show. Proceso_borrar compares it with
    ''' vbYes, whose value equals DialogResult.Yes.
    ''' </summary>
    Private Respuesta
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Validation texts filled by Msg_Error at load. ValidaDesc shows entry 0 through the
    ''' ErrorProvider.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private strClaveIns As String = ""
    Private decCan As Decimal = 0
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCnt2 As New SqlClient.SqlConnection
    Private cnnBDCntNomCta As New SqlClient.SqlConnection
    Private cmdNomCta As New SqlClient.SqlCommand
    ''' <summary>
    ''' EXEC statement that Leer_NomCta runs. Each caller builds it just before the call.
    ''' </summary>
    Private strNomCta As String
    ''' <summary>
    ''' Name returned by the last Leer_NomCta call. Callers test it with = Nothing, which in Visual
    ''' Basic is also true for an empty string, so a blank name counts as a missing account.
    ''' </summary>
    Private strCtaM123 As String
    ''' <summary>
    ''' Working account key shared by the account methods, in spaced form such as "1105 0001 0002".
    ''' Leer_CtaContab takes its input from here, so Verifica_Cc saves and restores it around each
    ''' partial lookup.
    ''' </summary>
    Private strCtaContab As String
    ''' <summary>
    ''' Catalog description, taken from column 1 of CntCat by Leer_CtaContab. Proceso_grabar saves
    ''' it as the account name.
    ''' </summary>
    Private strDesc As String
    Private strDescX As String
    Private strClave As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    ''' <summary>
    ''' "1" when the accounting interface is active and "0" otherwise. Conexion_a_Contabilidad sets
    ''' it at load, and Leer_Zona and Proceso_grabar check it.
    ''' </summary>
    Private staCnx As String
    ''' <summary>
    ''' True means the account has subaccounts or its level could not be checked. Verifica_Cc starts
    ''' it at True, and only the fourth-level case or an empty Leer_NivelInf result clears it.
    ''' </summary>
    Private bolExisteNivInf As Boolean
    ''' <summary>
    ''' Set by Leer_CtaContab when strCtaContab exists in the catalog.
    ''' </summary>
    Private bolExisteCnt As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteReg As Boolean
    Private strDescComp As String
    Private strDescContab As String
    Private strCtaComp As String
    Private strCtaContabY As String

    Private dapCuenta As New SqlClient.SqlDataAdapter
    Private cmdCuenta As New SqlClient.SqlCommand
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String

    Private dapNivInf As New SqlClient.SqlDataAdapter
    Private cmdNivInf As New SqlClient.SqlCommand
    Private darNivInf As SqlClient.SqlDataReader
    Private strNivInf As String
    ''' <summary>
    ''' Position in the modOpciones permission string that Autoriza_opcion checks.
    ''' </summary>
    Private intAut As Integer
    ''' <summary>
    ''' Upper bound of the loop in Autoriza_Opciones. It must match the highest filled index of
    ''' ctrlMenu.
    ''' </summary>
    Private intMaxOpc As Integer = 1
    ''' <summary>
    ''' Menu items subject to permissions, indexed from 1 by intJ in Autoriza_opcion.
    ''' Carga_controles fills index 1.
    ''' </summary>
    Private ctrlMenu(1) As System.Windows.Forms.MenuItem
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' The order of these calls matters. Msg_Error fills the texts ValidaDesc uses, Carga_controles
    ''' must fill ctrlMenu before Autoriza_Opciones reads it, and Conexion_a_Contabilidad sets
    ''' staCnx before any zone can be read or saved.
    ''' </summary>
    Private Sub frmPru_AltaZona_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The zone query dialog leaves its selection in modClaveZon. Clearing it here keeps an
        ' earlier value from being taken as a new selection.
        modClaveZon = ""
        strZon = ""
        Msg_Error()
        Inicializar_camposTxt()
        ' Only the key box is usable until a full key has been typed.
        ActivarInactivar_campos(False)
        Inicializa_MensajeCuenta()
        Carga_controles()
        Autoriza_Opciones()
        Conexion_a_Contabilidad()
        txtCve.Focus()

    End Sub

    Private Sub frmPru_AltaZona_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Inicializar_camposTxt()
        txtCve.Focus()

    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Buttons are matched by their position in the toolbar, so inserting or moving buttons
        ' changes which case runs. ActivarInactivar_campos toggles indexes 4, 8, 10 and 12 of the
        ' same collection.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar zonas
                Try
                    Dim FORMA As New frmDot_ConsultarZonas
                    FORMA.ShowDialog()
                    ' An empty modClaveZon means nothing was chosen. Otherwise, assigning the key
                    ' to txtCve fires txtCve_TextChanged, which loads the zone once the key has
                    ' full length.
                    If modClaveZon = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClaveZon
                        txtDesc.Focus()
                    End If
                Catch exc As Exception
                End Try

            Case 8  'Grabar
                Try
                    ' Proceso_grabar catches its own database errors. This catch shows anything
                    ' else that escapes, such as a failure while validating the account.
                    Proceso_grabar()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 10 'Cancelar
                Try
                    Proceso_cancelar()
                Catch exc As Exception
                End Try

            Case 12 'Borrar
                Try
                    Proceso_borrar()
                Catch exc As Exception
                End Try
                ' These lines run even when Proceso_borrar refused the deletion or failed, so the
                ' form always returns to key entry after a delete attempt.
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select

    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

        ' The lookup runs only when the key reaches MaxLength. The box is then locked so the
        ' loaded zone cannot change during the edit, and Proceso_cancelar unlocks it.
        If (Len(txtCve.Text) = txtCve.MaxLength) Then
            ActivarInactivar_campos(True)
            Leer_Zona()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If

    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                ' Left-pads with zeros to three characters; for example, "7" gets 3 - 1 = 2 zeros
                ' and becomes "007". When three is the box's MaxLength, the new text fires
                ' txtCve_TextChanged and the lookup.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If

    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

        ' Enter, Tab and Escape are marked handled so they are not processed as text input.
        ' KeyDown and KeyUp already use them for navigation.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        ' Only digits and control keys such as Backspace get through. Any other character is
        ' dropped by setting Handled.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp

        ' Up or Escape in the description abandons the edit: Proceso_cancelar clears everything
        ' and returns to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If

    End Sub
    Private Sub mnuConZon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConZon.Click

        Dim FORMA As New frmDot_ConsultarZonas
        FORMA.ShowDialog()
        If modClaveZon = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveZon
            txtDesc.Focus()
        End If

    End Sub
    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Runs when the major segment is complete. sp_NomMayor returns its name; if no name comes
        ' back, focus stays here with the text selected for retyping.
        If (Len(txtCc1.Text) = txtCc1.MaxLength) Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If

    End Sub
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Moves on only with a full four-digit major; shorter input keeps the focus here.
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If

    End Sub
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If (Len(txtCc2.Text) = txtCc2.MaxLength) Then
            ' Each level's key joins the segments with single spaces, e.g. "1105" and "0001" give
            ' "1105 0001" for sp_NomSub.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text fires this handler again, but at length 0 it does nothing.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' In each of the lower segments, Up or Escape steps back to the previous box.
    ''' </summary>
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown

        Dim i As Integer

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            i = Len(txtCc2.Text)
            Select Case i
                ' An empty subaccount means the account stops at the major level, which is never
                ' accepted. Leer_CtaContab is called only to get strDesc for the message.
                Case 0
                    strCtaContab = txtCc1.Text
                    Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                    Exit Sub
                Case 1, 2, 3
                    ' Pads to four digits; for example, "12" gets 4 - 2 = 2 zeros and becomes
                    ' "0012". If four is the box's MaxLength, the full segment then fires
                    ' txtCc2_TextChanged to look up its name.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                ' Select Case accepts a non-constant value here. A segment already at MaxLength
                ' just moves on.
                Case txtCc2.MaxLength
                    txtCc3.Focus()

            End Select
        End If

    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus

        ' Keeps the segments filled in order: the subaccount box cannot be entered before the
        ' major.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If

    End Sub
    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If (Len(txtCc3.Text) = txtCc3.MaxLength) Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblSub2.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If

    End Sub
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown

        Dim i As Integer

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            i = Len(txtCc3.Text)
            Select Case i
                Case 0
                    ' With txtCc3 empty, Verifica_Cc counts eight digits and looks for children of
                    ' length 14. If there are none and the two-level account exists, the entry is
                    ' accepted and focus stays here.
                    Verifica_Cc()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                        Exit Sub
                    Else
                        If bolExisteCnt = True Then
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' A two-level account missing from the catalog clears the subaccount
                            ' so it has to be typed again.
                            txtCc2.Text = ""
                            txtCc2.Focus()
                            Exit Sub
                        End If
                    End If
                Case 1, 2, 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If

    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus

        ' Sends focus back to the first segment that still needs input. A major shorter than four
        ' digits also clears the subaccount.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                'enfocó a cuenta (1)
                If Len(txtCc1.Text) = 4 Then
                    'Enfocar subcuenta (1)
                    txtCc2.Focus()
                Else
                    'Enfocar cuenta (1)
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
    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If (Len(txtCc4.Text) = txtCc4.MaxLength) Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If Not (strCtaM123 = Nothing) Then
                lblSub3.Text = strCtaM123.Trim
                ' strDesc also receives the name here. A later Verifica_Cc replaces it with the
                ' description from CntCat.
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If

    End Sub
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown

        Dim i As Integer

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            i = Len(txtCc4.Text)
            Select Case i
                Case 0
                    ' With txtCc4 empty, Verifica_Cc counts twelve digits and checks for children
                    ' of length 19 under the three-level key.
                    Verifica_Cc()
                    If bolExisteNivInf = True Then
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                        Exit Sub
                    Else
                        If bolExisteCnt = True Then
                        Else
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                            Exit Sub
                        End If
                    End If
                Case 1, 2, 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    ' A full fourth segment is the last level, so Verifica_Cc only refreshes the
                    ' labels, strDesc and bolExisteCnt, and leaves bolExisteNivInf False.
                    Verifica_Cc()
            End Select
        End If

    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Accepted keys are also passed to the form's own OnKeyPress, which raises the form's
            ' KeyPress event.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus

        ' Redirects focus to the first empty earlier segment, so the fourth box cannot be reached
        ' before the others are filled.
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
    Private Sub mniConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click

        Try
            Dim forma As New frmDot_CatCtaDesMay
            forma.ShowDialog()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If
            ' modClaveCnt is a spaced key such as "1105 0001 0002 0003", with segments starting at
            ' positions 1, 6, 11 and 16. Mid returns an empty string past the end, so a shorter
            ' key fills only the leading boxes. Each assignment fires that box's TextChanged
            ' lookup.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            Inicializa_MensajeCuenta()

            strCtaContab = modClaveCnt
            ' Verifica_Cc overwrites strCtaContab, so the chosen key is kept in strCtaContabX and
            ' restored afterwards. Its length then picks the labels to fill: 4, 9, 14 or 19
            ' characters for one to four levels.
            strCtaContabX = strCtaContab

            Verifica_Cc()

            strCtaContab = strCtaContabX
            Select Case Len(strCtaContab)
                Case 4
                    Exhibe_Mayor()
                Case 9
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                Case 14
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                Case 19
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                    Exhibe_Sub3()
                Case Else
                    strCtaM123 = ""
            End Select
        Catch exc As Exception
        End Try

    End Sub
    Private Sub mnuAltCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCtaContab.Click
        Dim FORMA As New frmDot_AltaCtaContab
        FORMA.ShowDialog()
        ' When the account creation form closes, focus returns to the first segment.
        txtCc1.Focus()
    End Sub
    ''' <summary>
    ''' Clearing the segment boxes fires their TextChanged handlers, which do nothing at length 0.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        txtCve.Text = ""
        txtDesc.Text = ""
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        Inicializa_MensajeCuenta()
        ' Removes any error mark ValidaDesc left on the description.
        ErrorProv.SetError(txtDesc, "")

    End Sub
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        txtDesc.Enabled = bolValor
        fraCuenta.Enabled = bolValor
        ' Buttons 8, 10 and 12 are the save, cancel and delete cases of tbaPrincipal_ButtonClick,
        ' so they work only while a zone key is loaded.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor

    End Sub
    ''' <summary>
    ''' Loads the zone whose key is in txtCve. Columns are read by position: 1 is the description, 2
    ''' the account key and 3 the account name, the same order the INSERT in Proceso_grabar uses.
    ''' </summary>
    Private Sub Leer_Zona()

        Try
            bolExisteZon = False
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " & PreparaStr(txtCve.Text)
            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows Then
                If darZon.Read() Then
                    Try
                        ' GetString throws on a NULL column. This inner Try leaves the description
                        ' blank instead of aborting the load.
                        txtDesc.Text = darZon.GetString(1).Trim
                    Catch exc As Exception

                    End Try
                    Try
                        strCtaContab = darZon.GetString(2).Trim
                        strDescX = darZon.GetString(3).Trim
                    Catch exc As Exception
                        ' A NULL account, as saved while the interface is inactive, ends up as
                        ' empty strings here.
                        strCtaContab = ""
                        strDescX = ""
                    End Try

                    ' The account boxes are filled only with the interface active. Each assignment
                    ' fires its TextChanged lookup, which fills the name labels.
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)
                        Catch exc As Exception
                        End Try
                    End If
                    ' Set only after a row was read. Any failure leaves it False, so a later save
                    ' takes the INSERT path.
                    bolExisteZon = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            ' The reader is absent if the open or the query failed, hence the check before closing
            ' it.
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
    Private Sub Proceso_grabar()

        ' Saves the zone shown. The description must not be empty or start with a space, and with
        ' the interface active the account must exist at its last level.
        If ValidaDesc() = False Then
            txtDesc.Focus()
            Exit Sub
        End If

        If staCnx = "1" Then
            If ValidaCtaContab() = False Then
                Exit Sub
            End If
        Else
            ' With the interface inactive, both account fields are blank, and PreparaStr turns
            ' them into SQL NULL.
            strCtaContab = ""
            strDescX = ""
        End If
        If staCnx = "1" Then
            strDescX = ""
            ' strDesc holds the catalog description left by the final Verifica_Cc in
            ' ValidaCtaContab. It is cut to 100 characters; for example, a 130-character
            ' description keeps its first 100.
            strDescX = strDesc.Trim
            If Len(strDescX) > 100 Then
                strDescX = Mid(strDescX, 1, 100)
            End If
        End If

        Try
            If bolExisteZon = True Then
                strZon = "UPDATE OpeZon SET OpeZon_Des = " & PreparaStr(txtDesc.Text) & " ,OpeZon_Cta = " & PreparaStr(strCtaContab) & " ,OpeZon_Nom = " & PreparaStr(strDescX) & " WHERE OpeZon_Cve = " & PreparaStr(txtCve.Text)
                dapZon.UpdateCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
                strDatos = strZon
                ' Actualiza_datos passes its exceptions on, so the security record and the beep
                ' follow only when the statement ran.
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Zona, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Call Registra_seguridad()
                Beep()
            Else
                ' The flag is raised before the INSERT runs. Proceso_cancelar below returns the
                ' user to the key, and reloading a key resets the flag.
                bolExisteZon = True
                ' Values are positional, so they follow the table's column order: key,
                ' description, account key, account name.
                strZon = "INSERT INTO OpeZon VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDesc.Text) & "," & PreparaStr(strCtaContab) & "," & PreparaStr(strDescX) & ")"
                dapZon.InsertCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
                strDatos = strZon
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Zona, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Call Registra_seguridad()
                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapZon.Dispose()
        End Try
        ' Runs after success and after a database error alike. Every save that passed validation
        ' ends with a cleared form.
        Proceso_cancelar()

    End Sub
    Private Sub Proceso_cancelar()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()

    End Sub
    Private Sub Proceso_borrar()

        ' Deletion is refused while the key appears in OpeCli, OpePrv or OpeTri. Each check puts
        ' its query in strZon and reads the result from bolExisteZon through Existe_Zona.
        strZon = "SELECT * FROM OpeCli WHERE OpeCli_Zon = " & PreparaStr(txtCve.Text)
        Existe_Zona()
        If bolExisteZon = True Then
            MessageBox.Show("No se permite la baja de esta zona" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignada a un cliente. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        strZon = "SELECT * FROM OpePrv WHERE OpePrv_Zon = " & PreparaStr(txtCve.Text)
        Existe_Zona()
        If bolExisteZon = True Then
            MessageBox.Show("No se permite la baja de esta zona" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignada a un proveedor. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        strZon = "SELECT * FROM OpeTri WHERE OpeTri_Zon = " & PreparaStr(txtCve.Text)
        Existe_Zona()
        If bolExisteZon = True Then
            MessageBox.Show("No se permite la baja de esta zona" & Chr(13) & txtCve.Text & "  " & txtDesc.Text.Trim & Chr(13) & "Ya que está asignada en la tabla de " & Chr(13) & "cuentas para aplicación contable. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Respuesta = MessageBox.Show("Desea borrar la zona:" & Chr(13) & txtCve.Text & " " & txtDesc.Text.Trim & " ?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' Only an explicit Yes deletes; No still falls through to Proceso_cancelar.
        If Respuesta = vbYes Then
            Try
                strZon = "DELETE OpeZon WHERE OpeZon_Cve = " & PreparaStr(txtCve.Text)
                dapZon.DeleteCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
                strDatos = strZon
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Zona, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Call Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
                dapZon.Dispose()
            End Try
        End If

        Proceso_cancelar()

    End Sub
    ''' <summary>
    ''' Runs whatever SELECT is in strZon and sets bolExisteZon to True if it returns any row. On a
    ''' query error the message is shown and the flag stays False, so the caller treats the case as
    ''' no rows.
    ''' </summary>
    Private Sub Existe_Zona()

        Try
            bolExisteZon = False
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()

            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpe)
            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows Then
                'Si existe registro
                bolExisteZon = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Executes strDatos on the operations database. Errors are rethrown to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub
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
    Private Function ValidaDesc() As Boolean

        Dim cN As String
        ' Rejects an empty description or one that begins with a space, e.g. " Norte". A valid
        ' description clears the ErrorProvider mark.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If

    End Function
    ''' <summary>
    ''' Builds a SQL literal. Blank or all-space input becomes the bare word NULL; otherwise quotes
    ''' are doubled and the trimmed text is wrapped, e.g. "a'b " gives 'a''b'. Callers must pass a
    ''' string that is not Nothing, since Trim is called on it.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & (strValor.Trim) & "'"
        End If

    End Function
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub


    ''' <summary>
    ''' Looks up strCtaContab in CntCat and leaves the description in strDesc, setting bolExisteCnt
    ''' when the key exists. If the key is absent or the query fails, strDesc stays empty and
    ''' bolExisteCnt stays False.
    ''' </summary>
    Private Sub Leer_CtaContab()

        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    strDesc = darCuenta.GetString(1).Trim()
                    bolExisteCnt = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Checks the account typed in the four boxes. The segments are joined without spaces, so the
    ''' digit count tells the level: 8 for two levels, 12 for three and 16 for four.
    ''' </summary>
    Private Sub Verifica_Cc()

        strClave = txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim
        strClave = strClave.Trim
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If

        ' Agregar_espacios rebuilds strCtaContab in spaced form from the same digits; the partial
        ' lookups below cut pieces from it.
        Agregar_espacios()
        Inicializa_MensajeCuenta()
        ' Starts as True, so any length the Select Case does not handle, including a four-digit
        ' major-only key, counts as having subaccounts and is refused.
        bolExisteNivInf = True

        Select Case Len(strClave)
            Case 8
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Children of a two-level key such as "1105 0001" are catalog keys of length 14
                ' whose first 9 characters equal it. The length is passed as the quoted '14',
                ' which SQL Server converts to a number for the comparison.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt

                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                lblSub2.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' The fourth level is the last one, so it never has subaccounts.
                bolExisteNivInf = False
        End Select
        ' Final lookup of the full key. It sets strDesc and bolExisteCnt for callers such as the
        ' segment KeyDown handlers and ValidaCtaContab.
        Leer_CtaContab()

    End Sub
    ''' <summary>
    ''' Inserts a space after each four-digit group, e.g. "1105000100020003" becomes "1105 0001 0002
    ''' 0003". Lengths not listed, such as 3 or 6, leave strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()

        strClave = txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim
        strClave = strClave.Trim
        strCtaContab = ""

        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select

    End Sub
    Private Sub Inicializa_MensajeCuenta()

        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

    End Sub
    ''' <summary>
    ''' Stores the first column of the first row in strCtaM123; with no row ExecuteScalar returns
    ''' Nothing. If the call fails, the message is shown and strCtaM123 is set to Nothing.
    ''' </summary>
    Private Sub Leer_NomCta()

        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch exc As Exception
            strCtaM123 = Nothing
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Runs the child query in strNivInf and sets bolExisteNivInf when any row comes back.
    ''' </summary>
    Private Sub Leer_NivelInf()

        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader()
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch exc As Exception
            ' An error counts as having subaccounts, so a failed check refuses the account rather
            ' than accepting it.
            bolExisteNivInf = True
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Each Exhibe method rebuilds strCtaContab from the boxes for its level and asks the matching
    ''' stored procedure for the name. It shows the name in its label, or blanks the label when none
    ''' is found; strCtaM123 keeps the result.
    ''' </summary>
    Private Sub Exhibe_Mayor()

        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblMayor.Text = strCtaM123.Trim
        Else
            lblMayor.Text = ""
        End If

    End Sub
    Private Sub Exhibe_Sub1()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub1.Text = strCtaM123.Trim
        Else
            lblSub1.Text = ""
        End If

    End Sub
    Private Sub Exhibe_Sub2()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub2.Text = strCtaM123.Trim
        Else
            lblSub2.Text = ""
        End If

    End Sub
    Private Sub Exhibe_Sub3()

        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If Not (strCtaM123 = Nothing) Then
            lblSub3.Text = strCtaM123.Trim
        Else
            lblSub3.Text = ""
        End If

    End Sub
    Private Function ValidaCtaContab() As Boolean

        ' The four segments are joined, so the length here is 4, 9, 14 or 19, e.g. "1105 0001
        ' 0002". Trim drops the separators left by empty boxes.
        strCtaContab = (txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text).Trim
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayor()
            Case 9
                Exhibe_Mayor()
                Exhibe_Sub1()
            Case 14
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
            Case 19
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
                Exhibe_Sub3()
            Case Else
                strCtaM123 = ""
        End Select
        ' Only the deepest level's name is tested, because each Exhibe call overwrites strCtaM123.
        ' The empty string from Case Else also equals Nothing here, so an odd length is reported
        ' as a missing account.
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            ' Verifica_Cc sets strDesc and bolExisteNivInf from the digits in the boxes. True
            ' refuses the account: a major-only key, a two- or three-level key with children, or a
            ' check that failed.
            Verifica_Cc()
            If bolExisteNivInf = True Then
                MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                Return True
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns an empty string when the accounting database can be reached, and the error message
    ''' otherwise. An already open connection counts as reachable; otherwise the connection is
    ''' opened and at once closed again.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        Dim strError As String
        If cnnBDCnt.State = ConnectionState.Open Then
            Return ""
        End If

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strError = ""
        Catch exc As Exception
            strError = exc.Message
        Finally
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        Return strError

    End Function

    Private Sub Carga_controles()

        ' Binds slot 1 to the account creation menu item, matching intMaxOpc = 1.
        ctrlMenu(1) = mnuAltCtaContab

    End Sub

    Private Sub Autoriza_Opciones()
        ' intJ is a field, so Autoriza_opcion reads the current loop index from it to pick the
        ' ctrlMenu slot.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 52 'Seguridad\Parámetros\Zonas\Mantenimiento
                    Autoriza_opcion()
                Case Else
            End Select
        Next
    End Sub

    Private Sub Autoriza_opcion()

        ' modOpciones holds one permission character per option. A "1" at position intAut enables
        ' the menu item, and any other character or a position past the end disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    Private Sub Conexion_a_Contabilidad()

        ' An empty result from the connection test enables the interface; any error message
        ' disables it.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
        End If

        ' A "0" at character 10 of modVecCom switches the interface off even when the connection
        ' works. modIntCnx is not changed in that case, so it still reflects the connection test
        ' alone.
        If Mid(modVecCom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If
        ' Publishes the final state, after both the connection test and the setting in modVecCom.
        modStaCnx = staCnx

    End Sub

End Class
