Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Maintains the chart-of-accounts table CntCat. The user types an account key in four digit boxes,
''' then edits its description, SAT grouping code, currency, UUID flag, type, nature and cost-center
''' checkboxes. Filling a box looks up that level's name, and confirming the key runs Verifica_Cc,
''' which formats the key with spaces, reads the stored row and switches the form from key entry to
''' data entry. Saving updates an existing row, or inserts a new one only after checking that its
''' parent level exists; deleting requires no lower-level accounts and, for subaccounts, no cardex
''' movements. Form fields carry state between handlers: strCtaContab holds the formatted key,
''' bolExisteCnt records whether the last read found it, and modVecCC holds the cost-center flags.
''' </summary>
Public Class frmDot_AltaCtaContab
    'Objeto de la clase para exhibir logo
    Dim claExhibeLogo As New claseExhibeLogo

    'variables de conexión
    Dim cnnBDCnt As New SqlConnection
    ''' <summary>
    ''' Each database method reuses one of these connection objects and disposes it in its Finally
    ''' block, so every method assigns ConnectionString again before calling Open.
    ''' </summary>
    Dim cnnBDCntMon As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCec As New SqlConnection
    Dim cnnBDCdx As New SqlConnection
    Dim cnnBDCntTrans As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection

    'Cuenta
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim dasCuenta As New DataSet
    Dim strCuenta As String
    'Query y campos de cuenta
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim bolExisteCta As Boolean

    'Niveles inferiores
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim dasNivInf As New DataSet
    Dim strNivInf As String

    'Variables para catálogo de centros de costo
    Dim dapCec As New SqlDataAdapter
    Dim dasCec As New DataSet
    Dim cmdCec As New SqlCommand
    Dim strCec As String
    Dim davCec As New DataView
    Dim datCec As New DataTable
    Dim darCec As SqlDataReader

    'Variables para catálogo de monedas
    Dim dapMon As New SqlDataAdapter
    Dim dasMon As New DataSet
    Dim cmdMon As New SqlCommand
    Dim strMon As String
    Dim davMon As New DataView
    Dim datMon As New DataTable
    Dim darMon As SqlDataReader

    'Variables para leer cardex
    Dim dapCdx As New SqlDataAdapter
    Dim darCdx As SqlDataReader
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String

    'Variables para transacciones
    Dim dapTrans As New SqlDataAdapter
    Dim darTrans As SqlDataReader
    Dim cmdTrans As New SqlCommand
    Dim strTrans As String

    ''' <summary>
    ''' Set by Leer_Mon for a currency code and by Leer_Trans for a cost-center key; both overwrite
    ''' it, so it must be read right after the call that set it.
    ''' </summary>
    Dim bolExiste As Boolean

    'Variables para datos en general
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    'Banderas
    Dim bolExisteCnt As Boolean
    ''' <summary>
    ''' Parent-exists flag. Callers preset it to True before Verifica_EstructuraJerarquica, so a key
    ''' with no upper level, such as a one-digit key, passes; Leer_CtaContabAnt lowers it to False
    ''' when the parent row is missing. bolExisteCnt, just above, is set by Leer_CtaContab and
    ''' chooses UPDATE or INSERT in Proceso_grabar.
    ''' </summary>
    Dim bolExisteCntAnt As Boolean
    ''' <summary>
    ''' True blocks deletion. Verifica_nivelInf presets it to True, so only a recognised key length
    ''' whose child query returns no rows, or a full four-level key, clears it.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    Dim bolCdx As Boolean
    ''' <summary>
    ''' Decides whether the delete button goes on to Proceso_borrar; set directly for top levels and
    ''' by Verifica_Cdx for subaccounts.
    ''' </summary>
    Dim bolBorrar As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the result of a Yes/No MessageBox and is compared with MsgBoxResult.Yes;
    ''' DialogResult.Yes and MsgBoxResult.Yes both have the value 6, so the comparison matches.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos; callers register the audit entry only when the last statement ran
    ''' without an exception.
    ''' </summary>
    Dim bolError As Boolean
    Dim strTemporal As String

    'Variables para asignar datos
    Dim strMoneda As String
    ''' <summary>
    ''' Filled by Msg_Error during Load; ValidaCampos uses entry 0.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strClave As String
    Dim strCtaContab As String
    Dim strCtaContabAnt As String
    Dim strDesc As String
    Dim strTip As String
    Dim strNat As String
    Dim strMsg As String
    Dim strCodAgr As String
    Dim strStaUuid As String

    'Variables para asignar centros de costo
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Slots 1 to 10 hold CheckBox1 to CheckBox10 after Asignar_CC; slot 0 stays empty, so
    ''' cost-center key n, character n of modVecCC and ctrlCC(n) all refer to the same center.
    ''' </summary>
    Dim ctrlCC(10) As CheckBox
    ''' <summary>
    ''' intMax bounds the checkbox loops and double-click toggling, and strMax carries the same
    ''' limit in three-digit text for the grid query.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    'Otras variables
    Dim strCC As String
    ''' <summary>
    ''' PreparaStr trims this single space to blank and returns NULL for it, so the columns fed from
    ''' strNul are stored as NULL.
    ''' </summary>
    Dim strNul As String = " "

    ''' <summary>
    ''' Stays True until Load finishes, so txtMon_TextChanged does not look up a currency while the
    ''' form is being set up.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Load order matters: Asignar_CC fills ctrlCC before Inicializar_camposTxt calls
    ''' Exhibir_VecCC, which indexes those checkboxes; calling it later would leave the slots empty
    ''' when they are first used.
    ''' </summary>
    Private Sub frmCnt_AltaCtaContab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' En Mono la caja trae un ContextMenu propio que tapa el ContextMenuStrip del diseñador
        txtCodAgr.ContextMenu = Nothing
        txtMon.ContextMenu = Nothing

        ' Cleared here; the handlers that open the account catalog treat a non-empty value
        ' afterwards as the chosen key.
        modClaveCnt = ""
        strCuenta = ""
        Msg_Error()
        Tool_tips()
        Asignar_CC()
        Exhibe_grid()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)

        ' From here on, text changes in txtMon trigger currency lookups.
        bLoad = False
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Clears every field so no account data is left on the form after it closes.
    ''' </summary>
    Private Sub frmCnt_AltaCtaContab_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCc1.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The toolbar buttons are told apart by position: 2 opens the account catalog, 8 saves, 10
        ' cancels, 12 deletes, 17 opens cost-center maintenance and 19 opens cost-center
        ' assignment.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Dim frmCta As New frmDot_CatCtaDesMay
                    frmCta.ShowDialog()

                    If modClaveCnt = "" Then
                        txtCc1.Focus()
                    Else
                        ' The chosen key has the spaced layout "XXXX XXXX XXXX XXXX", so the four
                        ' parts start at characters 1, 6, 11 and 16; for "1101 0001", txtCc3 and
                        ' txtCc4 get empty text. Filling a box can fire its TextChanged lookup.
                        txtCc1.Text = Mid(modClaveCnt, 1, 4)
                        txtCc2.Text = Mid(modClaveCnt, 6, 4)
                        txtCc3.Text = Mid(modClaveCnt, 11, 4)
                        txtCc4.Text = Mid(modClaveCnt, 16, 4)
                        strCtaContab = modClaveCnt
                        ' Reads the chosen account and switches the form to data entry;
                        ' strCtaContab was set just before so the read uses the full spaced key.
                        Verifica_Cc()
                        txtCodAgr.Text = mCodAgr
                        txtCodAgr.Focus()
                    End If
                Catch ex As Exception

                End Try
            Case 8
                Try
                    Proceso_grabar()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 10
                Try
                    Proceso_cancelar()
                Catch ex As Exception

                End Try
            Case 12
                ' Sets bolExisteNivInf and also rebuilds strCtaContab in spaced form, which the
                ' length test below relies on.
                Verifica_nivelInf() 'Verificamos cuenta para ver si no tiene niveles inferiores
                If bolExisteNivInf = False Then
                    ' Lengths are those of the spaced key. Levels of 1, 2 or 4 characters need no
                    ' cardex check; 9, 14 and 19 characters are subaccounts whose own movements
                    ' are checked through the matching stored procedure before deletion is
                    ' allowed.
                    Select Case Len(strCtaContab.Trim)
                        Case 1, 2, 4
                            bolBorrar = True
                        Case 9
                            strCdx = "EXEC sp_CdxSub1 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub1.Text
                            Verifica_Cdx()
                        Case 14
                            strCdx = "EXEC sp_CdxSub2 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub2.Text
                            Verifica_Cdx()
                        Case 19
                            strCdx = "EXEC sp_CdxSub3 " & PreparaStr(strCtaContab)
                            Leer_Cdx()
                            strMsg = lblSub3.Text
                            Verifica_Cdx()
                    End Select

                    ' Proceso_borrar still asks for confirmation before deleting.
                    If bolBorrar = True Then Proceso_borrar()
                Else
                    MessageBox.Show("No se permite la baja de esta cuenta contable " & vbCr & strCtaContab & " " & txtDesc.Text & vbCr & "Tiene subcuentas. ", "Baja no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' Whether or not a row was deleted, the form returns to key entry.
                Inicializar_camposTxt()
                ActivarInactivar_campos(False)
                Activar_Cuenta(True)
                txtCc1.Focus()
            Case 17
                ' After the cost-center form closes, the grid is reloaded so new or removed
                ' centers show up.
                Dim frmCen As New frmDot_AltaCenCosto
                frmCen.ShowDialog()
                Exhibe_grid()
                txtCodAgr.Text = mCodAgr
                txtCodAgr.Focus()

            Case 19
                ' modCta and modDes are set before the assignment dialog opens.
                modCta = strCtaContab
                modDes = txtDesc.Text
                Asignar_VecCC() 'Lleva al vector las casillas marcadas, que Exhibir_VecCC repone al regresar
                Dim frmACC As New frmDot_AsignarCec
                frmACC.ShowDialog()
                Exhibe_grid()

                Exhibir_VecCC()

                txtCodAgr.Text = mCodAgr
                txtCodAgr.Focus()
        End Select
    End Sub

    Private Sub grdCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.Click
        ' CurrentRowIndex is -1 when the grid has no current row, so Select is only called with a
        ' valid row.
        If grdCen.CurrentRowIndex <> -1 Then
            grdCen.Select(grdCen.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a cost-center row toggles its matching checkbox, an alternative to clicking
    ''' the checkbox itself.
    ''' </summary>
    Private Sub grdCen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCen.DoubleClick
        If grdCen.CurrentRowIndex <> -1 Then
            strCC = davCec(grdCen.CurrentRowIndex)("CntCec_Clave").ToString().Trim()
            ' Val gives the numeric key, for example "003" gives 3; keys above intMax have no
            ' checkbox and are ignored.
            If Val(strCC) <= intMax Then
                If ctrlCC(CInt(strCC)).Checked = True Then
                    ctrlCC(CInt(strCC)).Checked = False
                Else
                    ctrlCC(CInt(strCC)).Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the SAT grouping-code catalog; a non-empty modClaveConc afterwards is taken as the
    ''' chosen code and copied into txtCodAgr.
    ''' </summary>
    Private Sub ConCatSat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConCatSat.Click
        Dim frmCatSat As New frmDot_ConsultarCatSat
        frmCatSat.ShowDialog()
        'Si hubo algún valor seleccionado de la tabla, se colocan en los campos. 
        ErrorProv.SetError(txtCodAgr, "")

        If modClaveConc = "" Then
            txtCodAgr.Focus()
        Else
            txtCodAgr.Text = modClaveConc
            txtDesc.Focus()

        End If
    End Sub


    ''' <summary>
    ''' A chosen currency code fills txtMon, and mDes supplies its description for lblDesMon.
    ''' </summary>
    Private Sub ConsultarCatalogoDeMonedasSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCatalogoDeMonedasSATToolStripMenuItem.Click
        Dim frmConCatMon As New frmDot_ConsultarCatMon
        frmConCatMon.ShowDialog()

        ErrorProv.SetError(txtMon, "")
        'Si hubo algún valor seleccionado de la tabla, se colocan en los campos.
        If modClaveConc = "" Then
            txtMon.Focus()
        Else
            txtMon.Text = modClaveConc
            lblDesMon.Text = mDes
            txtMon.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Context-menu version of toolbar button 2, with the same key splitting and Verifica_Cc call.
    ''' </summary>
    Private Sub cmnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConCatCta.Click
        Dim frmCta As New frmDot_CatCtaDesMay
        frmCta.ShowDialog()

        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)

            strCtaContab = modClaveCnt
            Verifica_Cc()
            txtCodAgr.Text = mCodAgr
            txtCodAgr.Focus()
        End If
    End Sub

    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Only a full box triggers the lookup; sp_NomMayor receives the first-level key and
        ' returns its name as a single value through Leer_NomCta.
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()

            ' Comparing a String with Nothing in Visual Basic also treats an empty string as
            ' Nothing, so an empty name clears the label just as a missing one does.
            If strCtaM123 <> Nothing Then
                lblMayor.Text = strCtaM123.Trim
            Else
                lblMayor.Text = ""
            End If

            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' With one or two digits the key is a first- or second-level account, so it is confirmed
        ' at once and its parent checked; four digits move on to the next box, and three digits do
        ' nothing.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc1.Text)
                Case 1, 2
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 4
                    txtCc2.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Esc are swallowed so they produce no character; other keys pass only if
        ' they are digits or control keys such as Backspace.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            ' The second level's key is the first box, one space and the second box, for example
            ' "1101 0001".
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim
            Else
                lblSub1.Text = ""
            End If

            txtCc3.Focus()
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Escape moves back to the previous box; txtCc3 and txtCc4 use the same pattern.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter on an empty second box confirms the four-digit account itself. One to three
            ' digits are left-padded with zeros, so "7" becomes "0007", which fills the box and
            ' lets TextChanged run its lookup. A full box moves on.
            Select Case Len(txtCc2.Text)
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 1
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case 2
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case 3
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps the boxes filled in order: the second box cannot be used before the first has
        ' text.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            ' sp_NomSubSub is called with the spaced 14-character key of the third level.
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim
            Else
                lblSub2.Text = ""
                ' The third level is new, so its parent subaccount, the first 9 characters such as
                ' "1101 0001", is checked for cardex movements; a subaccount with movements may
                ' not get children.
                strCdx = "EXEC sp_CdxSub1 " & PreparaStr(Mid(strCtaContab, 1, 9))
                Leer_Cdx()
                If bolCdx = True Then
                    MessageBox.Show("No se permite el alta de esta cuenta contable. " & vbCr & "La subcuenta " & Mid(strCtaContab, 1, 9) & " " & lblSub1.Text & vbCr & "Tiene movimientos en cardex. ", "Alta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc3.Text = ""
                    txtCc3.SelectAll()
                    txtCc3.Focus()
                    ' Leaving here skips moving focus to txtCc4, so the third box is entered
                    ' again.
                    Exit Sub
                End If
            End If

            txtCc4.Focus()
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc3.Text)
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 1
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case 2
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case 3
                    txtCc3.Text = StrDup(4 - Len(txtCc3.Text), "0") & txtCc3.Text
                Case txtCc3.MaxLength
                    txtCc4.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Sends focus back to the first box that needs input: an empty first box wins. If the
        ' first box does not hold four digits, the second box is cleared and focused, because a
        ' third level only exists under a four-digit first level.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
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
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            ' The full key is four groups joined by single spaces, 19 characters when every box
            ' holds four digits.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim

                ' An existing fourth-level account is loaded directly; no parent check is needed
                ' because it is already stored.
                Verifica_Cc()
                txtCodAgr.Focus()
            Else
                lblSub3.Text = ""
                ' For a new fourth-level key the parent is the first 14 characters, for example
                ' "1101 0001 0005", and its cardex movements are checked just as in
                ' txtCc3_TextChanged.
                strCdx = "EXEC sp_CdxSub2 " & PreparaStr(Mid(strCtaContab, 1, 14))
                Leer_Cdx()
                If bolCdx = True Then
                    MessageBox.Show("No se permite el alta de esta cuenta contable. " & vbCr & "La subcuenta " & Mid(strCtaContab, 1, 14) & " " & lblSub2.Text & vbCr & "Tiene movimientos en cardex. ", "Alta no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Text = ""
                    txtCc4.SelectAll()
                    txtCc4.Focus()
                Else
                    ' A new key without blocking movements is prepared for entry, and
                    ' Verifica_CuentaAnt checks that its parent exists.
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                End If
            End If
            txtCodAgr.Focus()
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Same padding rules as the second and third boxes; Enter on an empty fourth box
            ' confirms the three-level key.
            Select Case Len(txtCc4.Text)
                Case 0
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
                Case 1
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case 2
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case 3
                    txtCc4.Text = StrDup(4 - Len(txtCc4.Text), "0") & txtCc4.Text
                Case txtCc4.MaxLength
                    Verifica_Cc()
                    Verifica_CuentaAnt()
                    txtCodAgr.Focus()
            End Select
            ' Focus moves to the grouping-code box whatever the length; with one to three digits,
            ' padding fills the box and TextChanged runs first.
            txtCodAgr.Focus()
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Digits and control keys are also passed to the form's own OnKeyPress with the same
            ' event arguments.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Sends focus to the earliest empty box among the first three, so the fourth box is only
        ' used after them.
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

    Private Sub txtCodAgr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodAgr.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Leer_CodAgr looks up the typed text in vwCatSat; an empty result means the code is
            ' not in the SAT catalog, and focus stays here until a valid code is given.
            Leer_CodAgr()
            If strCodAgr = "" Or strCodAgr = Nothing Then
                Beep()
                ErrorProv.SetError(txtCodAgr, "No existe código agrupador en catálogo del SAT.")
                txtCodAgr.Focus()
            Else
                ErrorProv.SetError(txtCodAgr, "")
                txtDesc.Focus()
            End If

        End If
    End Sub

    Private Sub txtCodAgr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodAgr.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Grouping codes allow digits, dots and hyphens; Enter, Tab and Esc are swallowed as
            ' in the key boxes.
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Escape in the description abandons the current account without saving and returns
        ' to key entry.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
            Activar_Cuenta(True)
            txtCc1.Focus()
        End If
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down move to the next control by simulating Tab; the handlers that follow
            ' use Shift+Tab the same way for Up or Escape.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtCen_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub txtCen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cmbTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub cmbNat_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNat.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub txtMon_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMon.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtMon_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMon.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            SendKeys.Send("+{TAB}")
        End If
    End Sub

    Private Sub txtMon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMon.TextChanged
        ' Once the box is full, the code is checked against CntCatMon; Leer_Mon also fills
        ' lblDesMon and mDes. The error icon shows when it is missing.
        If bLoad = False Then
            If Len(txtMon.Text) = txtMon.MaxLength Then
                Leer_Mon()
                If bolExiste = True Then
                    ErrorProv.SetError(txtMon, "")
                Else
                    ErrorProv.SetError(txtMon, "No existe el código de moneda")
                End If

                ' Focus stays on the currency box so the user sees the result of the check.
                txtMon.Focus()
            End If
        End If
    End Sub

    Private Sub Verifica_Cc()
        ' strClave is the key without spaces; an empty key sends the user back to the first box.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim

        If Len(strClave) <> 0 Then
            ' Switches from key entry to data entry and enables only the checkboxes whose cost
            ' centers exist in CntCec.
            Activar_Cuenta(False)
            ActivarInactivar_campos(True)
            Habilitar_Cc()
            Agregar_espacios()

            ' For keys longer than 4 characters, the first-level account's name is read into
            ' lblMayor. This read comes first because Leer_CtaContab overwrites strDesc,
            ' bolExisteCnt and the other fields; the final read of the full key must be the last
            ' one so those values describe the account being edited.
            If Len(strCtaContab) > 4 Then
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
            End If

            Leer_CtaContab()
            txtDesc.Text = strDesc
            ' Shows the cost-center flags that Leer_CtaContab put into modVecCC.
            Exhibir_VecCC()
            txtCodAgr.Text = mCodAgr
            txtCodAgr.Focus()
        Else
            txtCc1.Focus()
        End If
    End Sub

    Private Sub Verifica_nivelInf()
        ' Works on the unspaced key length to pick the level, and searches CntCat for keys one
        ' level deeper that start with the formatted key.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim

        If Len(strClave) <> 0 Then
            Agregar_espacios()
            bolExisteNivInf = True
            ' For example, unspaced length 1 with key "1" looks for two-character keys starting
            ' with "1"; length 8 gives the 9-character spaced key and looks for 14-character keys.
            ' Length 16 is the lowest level and cannot have children. Any other length keeps
            ' bolExisteNivInf True, which blocks deletion.
            Select Case Len(strClave)
                Case 1
                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,1) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("2") & ""
                    Leer_NivelInf()
                Case 2
                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,2) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("4") & ""
                    Leer_NivelInf()
                Case 4
                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,4) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("9") & ""
                    Leer_NivelInf()
                Case 8
                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strNivInf = "SELECT * FROM CntCat " & _
                                "WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case 16
                    bolExisteNivInf = False
            End Select
        End If
    End Sub

    Private Sub Leer_NivelInf()
        ' HasRows is enough here; the rows themselves are not read. A database error counts as
        ' having lower levels, so deletion is refused when the check cannot run.
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)

            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            bolExisteNivInf = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()

            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    Private Sub Agregar_espacios()
        ' Rebuilds strCtaContab from the boxes in spaced form, for example 8 digits "11010001"
        ' give "1101 0001". Lengths 1, 2 and 4 stay unspaced; any other length leaves strCtaContab
        ' empty.
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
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

    Private Sub Quitar_espacios()
        ' Copies strClave into strCtaContab without its spaces, for example "1101 0001" gives
        ' "11010001"; strClave itself is not changed.
        intI = Len(strClave)
        strCtaContab = ""

        For intJ = 1 To intI
            If Mid(strClave, intJ, 1) <> " " Then
                strCtaContab &= Mid(strClave, intJ, 1)
            End If
        Next
    End Sub

    'Inicializa los campos de texto
    Private Sub Inicializar_camposTxt()
        ' Resets every field and flag tied to the current account, including mCodAgr and a
        ' 100-character "0" cost-center vector, so nothing from the previous account is saved or
        ' shown.
        mCodAgr = ""

        strClave = ""
        strCtaContab = ""

        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        txtDesc.Text = ""
        txtMon.Text = ""
        lblDesMon.Text = ""
        txtCodAgr.Text = ""
        ' Index 0 of the UUID combo corresponds to the stored "N" value, and index 1 to "S".
        cmbStaUuid.SelectedIndex = 0

        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

        ErrorProv.SetError(txtDesc, "")
        ErrorProv.SetError(txtCodAgr, "")
        ErrorProv.SetError(txtMon, "")
        cmbTip.SelectedIndex = 0
        cmbNat.SelectedIndex = 0
        txtMon.Text = ""
        lblDesMon.Text = ""

        strDesc = ""
        ' With every flag "0", Exhibir_VecCC clears all checkboxes.
        modVecCC = StrDup(100, "0")
        Exhibir_VecCC()
    End Sub

    Private Sub Inicializar_cuenta()
        ' Called at the start of Leer_CtaContab so a key with no stored row leaves default values,
        ' not those of the previously read account.
        strMoneda = ""

        strDesc = ""
        cmbTip.SelectedIndex = 0
        cmbNat.SelectedIndex = 0
        txtMon.Text = ""
        lblDesMon.Text = ""
        modVecCC = StrDup(100, "0")
    End Sub

    'Activar o Desactivar los textbox para el ingreso de la cuenta contable
    Private Sub Activar_Cuenta(ByVal bolValor As Boolean)
        txtCc1.Enabled = bolValor
        txtCc2.Enabled = bolValor
        txtCc3.Enabled = bolValor
        txtCc4.Enabled = bolValor
    End Sub

    'Activar o Desactivar los campos de datos de la cuenta contable
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtCodAgr.Enabled = bolValor
        cmbStaUuid.Enabled = bolValor
        txtMon.Enabled = bolValor
        btnGrabarNivInf.Enabled = bolValor
        btnGrabarNivInfUuid.Enabled = bolValor

        ' Type and nature apply only to four-digit first-level accounts, so their controls are
        ' shown only when the unspaced key has 4 characters; strClave must be set before this is
        ' called.
        If Len(strClave) = 4 Then
            lblTip.Visible = True
            lblNat.Visible = True
            cmbTip.Visible = True
            cmbNat.Visible = True
        Else
            lblTip.Visible = False
            lblNat.Visible = False
            cmbTip.Visible = False
            cmbNat.Visible = False
        End If

        fraCC.Enabled = bolValor
        grdCen.Enabled = bolValor

        ' Toolbar buttons used with a loaded account are enabled or disabled together with the
        ' data fields.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
        tbaPrincipal.Buttons(17).Enabled = bolValor
        tbaPrincipal.Buttons(19).Enabled = bolValor
    End Sub

    Private Sub Proceso_claveCnt()
        ' Prepares data entry for an account whose key is already in strCtaContab.
        ActivarInactivar_campos(True)
        Habilitar_Cc()
        Leer_CtaContab()

        txtCodAgr.Text = mCodAgr
        txtCodAgr.Focus()
    End Sub

    Private Sub Leer_CtaContab()
        ' Reads CntCat by column position: 1 name, 2 type, 3 nature, 4 cost-center vector, 12
        ' grouping code, 13 currency, 14 UUID flag. These match the value order of the INSERT
        ' statements in Proceso_grabar.
        Inicializar_cuenta()
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim

                    Try
                        ' Type is stored as the combo index in text, for example "2"; Visual Basic
                        ' converts it to an integer. A NULL column or an out-of-range value raises
                        ' an exception that is ignored, leaving the index Inicializar_cuenta set.
                        cmbTip.SelectedIndex = darCuenta.GetString(2)
                    Catch ex As Exception

                    End Try

                    Try
                        cmbNat.SelectedIndex = darCuenta.GetString(3)
                    Catch ex As Exception

                    End Try

                    Try
                        ' GetString throws on a NULL column, so each optional column has its own
                        ' Try with a default, and one missing value does not stop the others from
                        ' loading.
                        modVecCC = darCuenta.GetString(4).Trim
                    Catch ex As Exception
                        modVecCC = StrDup(100, "0")
                    End Try

                    Try
                        mCodAgr = darCuenta.GetString(12).Trim
                    Catch ex As Exception
                        mCodAgr = ""
                    End Try

                    Try
                        ' Setting txtMon.Text fires txtMon_TextChanged, which looks up the
                        ' currency description when the code fills the box.
                        txtMon.Text = darCuenta.GetString(13)
                    Catch ex As Exception
                        txtMon.Text = ""
                    End Try

                    Try
                        strStaUuid = darCuenta.GetString(14)
                    Catch ex As Exception
                        strStaUuid = ""
                    End Try

                    ' Any value other than "N" or "S" leaves the combo where it was.
                    Select Case strStaUuid
                        Case "N"
                            cmbStaUuid.SelectedIndex = 0
                        Case "S"
                            cmbStaUuid.SelectedIndex = 1
                    End Select

                    ' Reached only when a row was read; UPDATE or INSERT in Proceso_grabar depends
                    ' on this flag.
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Leer_Mon()
        Try
            ' Looks up the code typed in txtMon; the description goes to lblDesMon and mDes, and
            ' bolExiste tells the caller whether the code exists.
            bolExiste = False
            cnnBDCntMon.ConnectionString = modstrcnnBDCnt
            cnnBDCntMon.Open()

            strMon = "SELECT * FROM CntCatMon WHERE CntCatMon_Cve = " & PreparaStr(txtMon.Text)
            cmdMon = New SqlCommand(strMon, cnnBDCntMon)
            dapMon.SelectCommand = New SqlCommand(strMon, cnnBDCntMon)

            darMon = cmdMon.ExecuteReader
            If darMon.HasRows Then
                If darMon.Read Then
                    Try
                        lblDesMon.Text = darMon.GetString(1).Trim
                    Catch ex As Exception
                        lblDesMon.Text = ""
                    End Try

                    ' mDes is kept in step with the label, as the currency catalog handler also
                    ' fills it.
                    mDes = lblDesMon.Text 'Guardamos la descripción de la moneda
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdMon.Dispose()
            dapMon.Dispose()
            If darMon IsNot Nothing Then darMon.Close()
            cnnBDCntMon.Close()
            cnnBDCntMon.Dispose()
        End Try
    End Sub

    Private Sub Leer_CtaContabAnt()
        Try
            ' Same query as Leer_CtaContab, but only checks whether the row exists, so the form's
            ' fields are left untouched while a parent key is checked.
            bolExisteCntAnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    bolExisteCntAnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' The grouping code is checked before anything else; an unknown code stops the save and
        ' leaves the fields as they are.
        Leer_CodAgr()
        If strCodAgr = "" Or strCodAgr = Nothing Then
            Beep()
            ErrorProv.SetError(txtCodAgr, "No existe código agrupador en catálogo del SAT.")
            Exit Sub
        Else
            ErrorProv.SetError(txtCodAgr, "")
        End If

        If ValidaCampos() = False Then
            txtCodAgr.Focus()
            Exit Sub
        End If

        ' Only four-character first-level accounts keep type and nature, stored as the combo index
        ' text; other levels get blank values, which PreparaStr turns into NULL.
        If Len(strCtaContab) = 4 Then
            strTip = cmbTip.SelectedIndex
            strNat = cmbNat.SelectedIndex
        Else
            strTip = ""
            strNat = ""
        End If

        ' Copies the checked boxes into modVecCC before it is written to CntCat_Cen.
        Asignar_VecCC()

        Try
            strCodAgr = txtCodAgr.Text.Trim
        Catch ex As Exception
            strCodAgr = ""
        End Try

        Try
            strMoneda = txtMon.Text.Trim
        Catch ex As Exception
            strMoneda = ""
        End Try

        Select Case cmbStaUuid.SelectedIndex
            Case 0
                strStaUuid = "N"
            Case 1
                strStaUuid = "S"
        End Select

        Try
            ' bolExisteCnt comes from the last Leer_CtaContab, which Verifica_Cc runs on the full
            ' key, so an account found there is updated and any other is inserted.
            If bolExisteCnt = True Then
                strCuenta = "UPDATE CntCat " & _
                            "SET CntCat_Nombre = " & PreparaStr(txtDesc.Text) & " " & _
                            ",CntCat_Tip = " & PreparaStr(strTip) & " " & _
                            ",CntCat_Nat = " & PreparaStr(strNat) & " " & _
                            ",CntCat_Cen = " & PreparaStr(modVecCC) & " " & _
                            ",CntCat_CodAgr = " & PreparaStr(strCodAgr) & " " & _
                            ",CntCat_Mon = " & PreparaStr(strMoneda) & " " & _
                            ",CntCat_Uuid = " & PreparaStr(strStaUuid) & " " & _
                            "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)

                dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()

                ' Keeps the saved key in modClaveCnt.
                modClaveCnt = strCtaContab
                strTipo = "M"
                strActividad = "Modificación: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                ' strTipo and strActividad describe the change for Registra_seguridad, which runs
                ' only if the statement succeeded.
                If bolError = False Then Registra_seguridad()

                Beep()
            Else
                ' strCtaContab is cut to the parent key for the check and restored below; for
                ' example, a new "1101 0001" requires "1101" to exist.
                strCtaContabAnt = strCtaContab
                bolExisteCntAnt = True
                Verifica_EstructuraJerarquica()

                If bolExisteCntAnt = True Then 'Si existe la cuenta anterior de los niveles arriba de la capturada
                    strCtaContab = strCtaContabAnt
                Else
                    MessageBox.Show("No existe la estructura jerárquica " & " " & vbCr & strCtaContab & "               de la cuenta contable " & vbCr & strCtaContabAnt, "Alta de cuenta no permitida", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Proceso_cancelar()
                    Exit Sub
                End If

                ' VALUES are positional, 26 in all: key, name, type, nature, cost centers, six
                ' zeros, a NULL from strNul, grouping code, currency, UUID flag and eleven zeros.
                ' First-level accounts store type and nature; deeper ones store NULL in both.
                If Len(strCtaContab) = 4 Then 'Si es cuenta mayor
                    strCuenta = "INSERT INTO CntCat VALUES (" & PreparaStr(strCtaContab) & "," & PreparaStr(txtDesc.Text) & "," & PreparaStr(strTip) & "," & PreparaStr(strNat) & "," & PreparaStr(modVecCC) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                                PreparaStr(strNul) & "," & PreparaStr(strCodAgr) & "," & PreparaStr(strMoneda) & "," & PreparaStr(strStaUuid) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
                Else
                    strCuenta = "INSERT INTO CntCat VALUES (" & PreparaStr(strCtaContab) & "," & PreparaStr(txtDesc.Text) & "," & PreparaStr(strNul) & "," & PreparaStr(strNul) & "," & PreparaStr(modVecCC) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                                PreparaStr(strNul) & "," & PreparaStr(strCodAgr) & "," & PreparaStr(strMoneda) & "," & PreparaStr(strStaUuid) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & _
                                PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(0) & ")"
                End If
                dapCuenta.InsertCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()

                strTipo = "A"
                strActividad = "Alta: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                If bolError = False Then Registra_seguridad()

                Beep()
            End If
        Catch eEx As Exception
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
        End Try

        ' After a save or a failure the form returns to key entry for the next account.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Activar_Cuenta(True)
        txtCc1.Focus()
    End Sub

    Private Sub Verifica_CuentaAnt()
        ' Saves the key, checks its parent, and then restores and rereads the key whatever the
        ' result, so strCtaContab and the form fields describe the entered account again.
        strCtaContabAnt = strCtaContab
        bolExisteCntAnt = True
        Verifica_EstructuraJerarquica()

        If bolExisteCntAnt = False Then
            MessageBox.Show("No existe la estructura jerárquica " & " " & vbCr & strCtaContab & "               de la cuenta contable " & vbCr & strCtaContabAnt, "Alta de cuenta no permitida", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Proceso_cancelar()
        End If

        strCtaContab = strCtaContabAnt
        Leer_CtaContab()
    End Sub

    'Verificar que exista la cuenta del nivel superior
    Private Sub Verifica_EstructuraJerarquica()
        ' Cuts strCtaContab to its parent key: 2 characters lose 1, 4 lose 2, and spaced lengths
        ' 9, 14 and 19 lose a space plus four digits, for example "1101 0001 0005" becomes "1101
        ' 0001". A one-character key has no parent, so nothing is read and bolExisteCntAnt keeps
        ' its preset value.
        Select Case Len(strCtaContab)
            Case 2
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 1)
                Leer_CtaContabAnt()
            Case 4
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 2)
                Leer_CtaContabAnt()
            Case 9
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 14
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
            Case 19
                strCtaContab = Mid(strCtaContab, 1, Len(strCtaContab) - 5)
                Leer_CtaContabAnt()
        End Select
    End Sub

    Private Sub Proceso_cancelar()
        ' Drops the current account and returns to key entry without saving.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Activar_Cuenta(True)
        txtCc1.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' Asks for confirmation through Exhibe_mensaje; only a Yes answer runs the DELETE, and the
        ' audit entry is registered only if it succeeded.
        intMensaje = 1
        Exhibe_mensaje()

        If Respuesta = MsgBoxResult.Yes Then
            Try
                strCuenta = "DELETE CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
                dapCuenta.DeleteCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()

                dapCuenta.Dispose()

                strTipo = "B"
                strActividad = "Baja: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text
                If bolError = False Then Registra_seguridad()

                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapCuenta.Dispose()
            End Try
        End If
    End Sub

    Private Sub Leer_Cdx()
        ' Runs the stored procedure prepared in strCdx and sets bolCdx when it returns any row; on
        ' an error the message is shown and bolCdx stays False.
        bolCdx = False
        Try
            'Abrimos la tabla de cardex
            cnnBDCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCdx.Open()

            cmdCdx = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)

            darCdx = cmdCdx.ExecuteReader
            If darCdx.HasRows = True Then
                bolCdx = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx.Dispose()
            dapCdx.Dispose()
            If darCdx IsNot Nothing Then darCdx.Close()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    Private Sub Verifica_Cdx()
        ' bolCdx comes from the Leer_Cdx call just before, and strMsg supplies the subaccount's
        ' name for the message.
        If bolCdx = True Then
            MessageBox.Show("No se permite la baja de esta cuenta contable. " & vbCr & "La subcuenta " & strCtaContab & " " & strMsg & vbCr & "Tiene movimientos en cardex. ", "Baja no autorizada ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolBorrar = False
        Else
            bolBorrar = True
        End If
    End Sub

    'Leer el nombre de la cuenta
    Private Sub Leer_NomCta()
        ' Runs strNomCta as a scalar query. When no row comes back, ExecuteScalar gives Nothing
        ' and CStr keeps it Nothing, which the callers treat as "not found".
        bolExisteCta = False
        strCtaM123 = Nothing

        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
            bolExisteCta = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub Leer_CodAgr()
        ' Any failure, including an unknown code, leaves strCodAgr empty, which callers treat as
        ' an invalid grouping code.
        strCodAgr = ""

        strNomCta = "SELECT * FROM vwCatSat WHERE aCve = " & PreparaStr(txtCodAgr.Text)

        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)

            Try
                ' With no matching row ExecuteScalar returns Nothing, so ToString throws and the
                ' inner Catch turns that into an empty code.
                strCodAgr = cmdNomCta.ExecuteScalar.ToString.Trim 'Codigo agrupador SAT
            Catch ex As Exception
                strCodAgr = ""
            End Try

            bolExisteCta = True
        Catch ex As Exception
            strCodAgr = ""
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datos()
        ' Runs the statement in strDatos, which callers set just before, and reports failure
        ' through bolError; the callers check bolError before registering the audit entry.
        bolError = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)

            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        ' Texts for ErrorProv messages, filled once during Load.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    'Función para validar si los campos requieren información
    Private Function ValidaCampos() As Boolean
        'Validamos la descripción
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            ' Reached for an empty description or one starting with a space, such as " Caja".
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
        End If

        ' Only the description is checked here; the grouping code is checked earlier in
        ' Proceso_grabar.
        Return True
    End Function

    ''' <summary>
    ''' Formats a value as an SQL literal: blank or space-only input becomes NULL, single quotes are
    ''' doubled and the value is trimmed and quoted, so "O'Neil " becomes 'O''Neil'. Numbers passed
    ''' in, like 0, become '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Same as PreparaStr, but keeps leading and trailing spaces inside the quotes.
    ''' </summary>
    Private Function PreparaStr2(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor & "'"
    End Function

    'Exhibir mensaje para borrar un registro
    Private Sub Exhibe_mensaje()
        ' Message 1 asks whether to delete and stores the answer in Respuesta; message 2 only
        ' informs.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Habilitar_Cc()
        ' All cost-center checkboxes are disabled first, so only centers still present in CntCec
        ' end up enabled.
        Inhabilitar_Cc()
        Try
            'Abrimos la tabla de Centros de costos
            cnnBDCec.ConnectionString = modstrcnnBDCnt
            cnnBDCec.Open()
            'Cons. para obtener los centros de costos actuales activos
            strCec = "SELECT * FROM CntCec"
            cmdCec = New SqlCommand(strCec, cnnBDCec)
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCec)

            darCec = cmdCec.ExecuteReader
            If darCec.HasRows Then
                While darCec.Read
                    strCec = darCec.GetString(0)
                    'Se habilitan los centros de costos activos el cual maneja numéricos
                    If Val(strCec) <= intMax Then
                        ' The text key is converted to the checkbox slot, for example "003"
                        ' enables ctrlCC(3); keys above intMax are skipped.
                        ctrlCC(strCec).Enabled = True
                    End If
                End While
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCec.Close()
            cnnBDCec.Dispose()
        End Try
    End Sub

    Private Sub Leer_Trans()
        ' Checks whether strClave already exists as a cost-center key, passing it as a parameter;
        ' a Nothing key is sent as an empty string.
        bolExiste = False
        Try
            cnnBDCntTrans.ConnectionString = modstrcnnBDCnt
            cnnBDCntTrans.Open()

            strTrans = "SELECT * FROM CntCec WHERE CntCec_Clave = @Clave"
            cmdTrans = New SqlCommand(strTrans, cnnBDCntTrans)
            cmdTrans.Parameters.AddWithValue("@Clave", If(strClave, ""))
            dapTrans.SelectCommand = New SqlCommand(strTrans, cnnBDCntTrans)

            darTrans = cmdTrans.ExecuteReader
            If darTrans.HasRows = True Then
                bolExiste = True 'Si la clave ya se uso
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTrans.Dispose()
            dapTrans.Dispose()
            darTrans.Close()
            cnnBDCntTrans.Close()
            cnnBDCntTrans.Dispose()
        End Try
    End Sub

    'Inhabilitar todos los centros de costos, para su posterior habilitación
    Private Sub Inhabilitar_Cc()
        ' Slots 1 to intMax; slot 0 holds no checkbox.
        For intI = 1 To intMax
            ctrlCC(intI).Enabled = False
        Next
    End Sub

    Private Sub Asignar_CC()
        ' Binds the ten designer checkboxes to slots so that cost center n can be reached as
        ' ctrlCC(n).
        ctrlCC(1) = CheckBox1
        ctrlCC(2) = CheckBox2
        ctrlCC(3) = CheckBox3
        ctrlCC(4) = CheckBox4
        ctrlCC(5) = CheckBox5
        ctrlCC(6) = CheckBox6
        ctrlCC(7) = CheckBox7
        ctrlCC(8) = CheckBox8
        ctrlCC(9) = CheckBox9
        ctrlCC(10) = CheckBox10
    End Sub

    Private Sub Exhibir_VecCC()
        ' Character n of modVecCC, "1" or "0", sets checkbox n; a vector shorter than n gives an
        ' empty Mid result, which leaves the box unchecked.
        For intI = 1 To intMax
            If Mid(modVecCC, intI, 1) = "1" Then
                ctrlCC(intI).Checked = True
            Else
                ctrlCC(intI).Checked = False
            End If
        Next
    End Sub

    Private Sub Asignar_VecCC()
        ' The Mid statement overwrites character n of modVecCC in place, leaving characters past
        ' intMax as they were.
        For intI = 1 To intMax
            If ctrlCC(intI).Checked = True Then
                Mid(modVecCC, intI, 1) = "1"
            Else
                Mid(modVecCC, intI, 1) = "0"
            End If
        Next
    End Sub

    'Exhibir los centros de costos existentes
    Private Sub Exhibe_grid()
        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davCec.Count - 1
            grdCen.UnSelect(intI)
        Next
        Try
            ' Reloads the cost-center grid from CntCec, limited to keys up to strMax, and selects
            ' the first row when there is one.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' strMax is compared as quoted text, so it keeps the three-digit form "010" that
            ' matches intMax.
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave <= " & PreparaStr(strMax)

            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCnt)
            dasCec = New DataSet
            dapCec.Fill(dasCec, "grdCen")
            datCec = dasCec.Tables("grdCen")

            If dasCec IsNot Nothing Then
                davCec = New DataView
                davCec = dasCec.Tables("grdCen").DefaultView
                grdCen.DataSource = davCec
                ' An empty view disables the grid, so double-click toggling is off when no cost
                ' centers exist.
                grdCen.Enabled = davCec.Count > 0

                If davCec.Count > 0 Then
                    grdCen.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCec.Dispose()
            dasCec.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCen, "Doble click en registro para seleccionar" & vbCr & "Click en columna para ordenar")
    End Sub

    Private Sub btnGrabarNivInf_Click(sender As System.Object, e As System.EventArgs) Handles btnGrabarNivInf.Click
        ' Copies the grouping code typed on the form to the account and every key that starts with
        ' it, after confirmation. For the first-level key "1101", LEFT(CntCat_Clave, 4) = '1101'
        ' matches the account itself and all its subaccounts.
        Beep()
        Respuesta = MessageBox.Show("Desea grabar código agrupador del SAT, en todos" & vbCr & "los niveles inferiores del catálogo de cuentas ? " & vbCr & vbCr & "Confirmar....", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = MsgBoxResult.Yes Then

            strCuenta = "UPDATE CntCat " & _
                            "SET CntCat_CodAgr = " & PreparaStr(txtCodAgr.Text) & " " & _
                            "WHERE LEFT(CntCat_Clave, " & Len(strCtaContab) & ") = " & PreparaStr(strCtaContab)

            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Actualiza_datos()

            ' For four-character first-level accounts, nature and then type are also copied down,
            ' each as the combo index text in its own UPDATE.
            If Len(strCtaContab) = 4 Then
                strNat = cmbNat.SelectedIndex.ToString
                strCuenta = "UPDATE CntCat " & _
                            "SET CntCat_Nat = " & PreparaStr(strNat) & " " & _
                            "WHERE LEFT(CntCat_Clave, " & Len(strCtaContab) & ") = " & PreparaStr(strCtaContab)

                dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
            End If

            If Len(strCtaContab) = 4 Then
                strTip = cmbTip.SelectedIndex.ToString
                strCuenta = "UPDATE CntCat " & _
                            "SET CntCat_Tip = " & PreparaStr(strTip) & " " & _
                            "WHERE LEFT(CntCat_Clave, " & Len(strCtaContab) & ") = " & PreparaStr(strCtaContab)

                dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
                strDatos = strCuenta
                Actualiza_datos()
            End If

            Beep()
        End If
    End Sub

    Private Sub btnGrabarNivInfUuid_Click(sender As System.Object, e As System.EventArgs) Handles btnGrabarNivInfUuid.Click
        ' Copies the UUID flag chosen on the form ("N" or "S") to the account and every key that
        ' starts with it, using the same LEFT match as the grouping-code button.
        Beep()
        Respuesta = MessageBox.Show("Desea grabar status para solicitar Uuid al registrar pólizas, " & vbCr & "en todos los niveles inferiores del catálogo de cuentas ? " & vbCr & vbCr & "Confirmar....", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = MsgBoxResult.Yes Then

            Select Case cmbStaUuid.SelectedIndex
                Case 0
                    strStaUuid = "N"
                Case 1
                    strStaUuid = "S"
            End Select

            strCuenta = "UPDATE CntCat " & _
                            "SET CntCat_Uuid = " & PreparaStr(strStaUuid) & " " & _
                            "WHERE LEFT(CntCat_Clave, " & Len(strCtaContab) & ") = " & PreparaStr(strCtaContab)

            dapCuenta.UpdateCommand = New SqlCommand(strCuenta, cnnBDCnt)
            strDatos = strCuenta
            Actualiza_datos()

            Beep()
        End If
    End Sub
End Class
