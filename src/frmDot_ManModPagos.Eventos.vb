' Loads a supplier payment from the DotDoc table, shows its balances and its per-rate VAT
' breakdown, and lets the user save it, delete it or clear the form. Control runs from the
' supplier key in txtPrv, which is looked up once it is full, to the invoice number in txtFac,
' which Proceso_Fac uses to read the record through Leer_Fac and then fill the balances and
' totals; the document dialog at toolbar position 10 reaches the same state. Each amount box
' writes into form-level decimals and calls Calcular_Totales, so those fields are the state shared
' between the entry handlers and the totals. Values travel to and from the search dialogs through
' mod* globals such as modClavePrv, modClaveDoc, modIntCon and modTipRep. A completed save or a
' confirmed delete ends in Proceso_Cancelar, which returns the form to its empty, locked state.
Partial Public Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmConPag As frmDot_ConsultarDocs
    Dim cnnBDDot As New SqlClient.SqlConnection
    ''' <summary>
    ''' Proceso_Borrar attaches its DELETE command to this adapter, on the cnnBDDot connection.
    ''' </summary>
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim strDoc As String
    Dim strDatos As String
    ''' <summary>
    ''' Holds the result of the last Leer_Prv call; txtPrv_TextChanged reads it to decide whether to
    ''' lock the supplier key or flag an error.
    ''' </summary>
    Dim bolExistePrv As Boolean
    Dim strClave As String
    ''' <summary>
    ''' Declared without a type, so it is an Object. It holds the delete confirmation, and the
    ''' comparison with MsgBoxResult.Yes works because DialogResult.Yes and MsgBoxResult.Yes both
    ''' have the value 6.
    ''' </summary>
    Dim Respuesta
    Dim strErp As String
    ''' <summary>
    ''' Checked after each Leer_Fac call; the date, the save button and the balances are opened only
    ''' when it is True.
    ''' </summary>
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' Base amount and VAT for each rate. The KeyDown handlers keep each pair consistent: entering
    ''' a base recomputes its VAT, entering a VAT recomputes its base, and every change reruns
    ''' Calcular_Totales.
    ''' </summary>
    Dim decVa15 As Decimal
    Dim decVa10 As Decimal
    Dim decVa0 As Decimal
    Dim decVaEx As Decimal
    Dim decIva15 As Decimal
    Dim decIva10 As Decimal
    Dim decIvaNa15 As Decimal
    Dim decIvaNa10 As Decimal
    ''' <summary>
    ''' A nonzero retained VAT makes loading use Asignar_Valores2 instead of Asignar_Valores, and
    ''' makes Proceso_Tot lock the 0% and exempt base boxes.
    ''' </summary>
    Dim decIvaRet As Decimal
    Dim claLic As New claseLicenciamiento
    '------------------ Declaración de variables para el acceso a datos
    Dim cnnBDDotDoc As New SqlConnection
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dapDot As New SqlDataAdapter
    Dim cnnBDCdx As New SqlConnection      '  Conexión a la Base de Datos
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cnnBDOpe As New SqlConnection
    Dim cmdProv As New SqlCommand
    Dim dapProv As New SqlDataAdapter
    Dim darProv As SqlDataReader
    Dim cnnBDSEG As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim darTemp As SqlDataReader
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cmdNomCta As New SqlCommand
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    '------------------ Otras declaraciones
    Dim strDot As String        'Cadena de qryDot
    Dim strCdx As String
    Dim strProv As String
    Dim strCuenta As String
    Dim strNivInf As String
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strCtaContabAnt As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim strNomSvr As String
    Dim strTip As String
    Dim strFechaG As String     'Fecha en formato para grabar
    Dim strCvePol As String
    Dim strClavePrv As String
    Dim strClaveDoc As String
    Dim strFilPrv As String
    Dim strFilDoc As String
    Dim strFiltro As String
    Dim decIva0 As Decimal      'Monto de IVA a tasa 0%
    Dim decIvaEx As Decimal     'Monto del IVA exento
    Dim decIvaNa0 As Decimal    'Monto del IVA No Acreditable del 0%
    Dim decIvaNaEx As Decimal   'Monto del IVA No Acreditable exento
    Dim decIvaDevDsc As Decimal     'Monto del IVA en devoluciones o descuentos
    Dim decVaTot As Decimal     'Total del valor de aplicación de IVA  
    Dim decIvaTot As Decimal    'Total del IVA
    Dim decIvaNaTot As Decimal  'Total del IVA No Acreditable
    Dim decDed As Decimal       'Monto Total de deducción
    Dim decOtrRet As Decimal    'Total de otras retenciones
    Dim decVaIm15 As Decimal    'Valor de aplicación del 15% IVA o TASA Importación
    Dim decVaIm10 As Decimal    'Valor de aplicación del 10% o TASA Importación
    Dim decVaIm0 As Decimal     'Valor de aplicación a tasa 0% Importación
    Dim decVaImEx As Decimal    'Valor de aplicacion exento de IVA Importación
    Dim decIvaIm15 As Decimal   'Monto del IVA del 15% Importación
    Dim decIvaIm10 As Decimal   'Monto del IVA del 10% Importación
    Dim decIvaIm0 As Decimal    'Monto de IVA a tasa 0% Importación
    Dim decIvaImEx As Decimal   'Monto del IVA exento Importación
    Dim decIvaNaIm15 As Decimal   'Monto del IVA No acreditable del 15% Importación
    Dim decIvaNaIm10 As Decimal   'Monto del IVA No Acreditable del 10% Importación
    Dim decIvaNaIm0 As Decimal    'Monto del IVA No Acreditable del 0% Importación
    Dim decIvaNaImEx As Decimal   'Monto del IVA No Acreditable exento Importación
    Dim decVaImTot As Decimal     'Total del valor de aplicación de IVA  Importación
    Dim decIvaImTot As Decimal    'Total del IVA  Importación
    Dim decIvaNaImTot As Decimal    'Total del IVA No Acreditable  Importación
    Dim decIvaTra As Decimal    'IVA trasladado (acreditable y no acreditable)
    Dim decTotTot As Decimal    'Total del documento
    Dim decTot As Decimal       'Monto de la operación
    Dim decPag As Decimal       'Pagos del documento
    Dim decSal As Decimal       'Saldo del documento
    ''' <summary>
    ''' Proration inputs: the document amount, and the share of that amount that falls under each
    ''' rate.
    ''' </summary>
    Dim decDocTot As Decimal    'Importe del documento para el prorrateo
    Dim decPor15 As Decimal     'Proporción de cada tasa en el importe del documento
    Dim decPor10 As Decimal
    Dim decPorNa15 As Decimal
    Dim decPorNa10 As Decimal
    Dim decPor0 As Decimal
    Dim decPorEx As Decimal
    ''' <summary>
    ''' An upper bound of 3 in VB gives four flags, at indexes 0 to 3.
    ''' </summary>
    Dim bolSel(3) As Boolean
    '------------------ Licencia por PC y opciones del usuario
    Dim claLicMacAdr As New claseLicMacAdr
    Dim claLicMacAdrVista As New claseLicMacAdrVista
    Dim bolExisteLicPc As Boolean
    Dim strVerSO As String
    Dim strOpciones As String
    Dim strUsuarioSistema As String
    Dim strNombre As String
    Dim strVectorOpciones As String
    Dim intOpc As Integer
    Dim intMaxOpc As Integer
    Dim bolExisteRegistro As Boolean
    Dim strAnos As String
    Dim strClaveAnos As String
    Dim strVectorAnos As String

    ''' <summary>
    ''' Buttons are addressed by their position in the Buttons collection (2, 4, 6, 8, 10).
    ''' Inserting or reordering buttons changes which Case runs and which button each Enabled line
    ''' affects.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Order matters: fields and balances are cleared and the controls locked before the accounting
    ''' connection is opened, so the form starts with nothing editable but the supplier key.
    ''' </summary>
    Private Sub frmCom_AltaDiot_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Call Inicializa_CamposTxt()
        Call Inicializar_saldos()
        Call ActivarInactivar_controles(False)
        Call ActivarInactivar_diot(False)
        Call Conexion_a_Contabilidad()
        txtTot.Enabled = False
        txtPrv.Enabled = False
        txtPrv.Text = ""

        ' Requires at least seven status bar panels, because indexes 0 to 6 are written directly.
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(4).Text = modNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
        sbaPrincipal.Panels(6).Text = mLicPc
        ' The "#0" format rounds each rate to a whole number for display. The third choice is
        ' fixed at 0% and the fourth is labelled exempt, whatever the configured rates are.
        rad1.Text = Format(mIva0, "#0").ToString + "%"
        rad2.Text = Format(mIva1, "#0").ToString + "%"
        rad3.Text = Format(0, "#0").ToString + "%"
        rad4.Text = "Exento"
        Me.lblIva0.Text = "Tasa del " + Format(mIva0, "#0").ToString + "%"
        Me.lblIva1.Text = "Tasa del " + Format(mIva1, "#0").ToString + "%"
        Me.lblIva2.Text = "Tasa del " + Format(0, "#0").ToString + "%"
        Me.lblIva3.Text = "Exento"
        txtPrv.Focus()
    End Sub
    ''' <summary>
    ''' Dispatches on the clicked button's position rather than on its tag or text.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    ' A failed validation leaves the form untouched, so the user can correct the
                    ' entry and save again.
                    If ValidaCampos() = False Then
                        Exit Sub
                    End If
                    ' The form is cleared only after Proceso_Grabar returns. If the save throws,
                    ' the Catch shows the message and the entered data stays on screen.
                    Call Proceso_Grabar()
                    Call Proceso_Cancelar()
                    Call Inicializar_saldos()
                Catch Excep As Exception
                    MessageBox.Show("No se pudo grabar el pago: " + Excep.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 4
                ' Payments whose strErp is CHP or CXP are refused with a message naming the module
                ' they came from; only other origins reach the delete confirmation.
                Select Case strErp
                    Case "CHP"
                        MessageBox.Show("Este pago " + txtFac.Text.Trim + " por " + txtTot.Text.Trim + Chr(13) + "fué hecho desde Cheques Póliza", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Case "CXP"
                        MessageBox.Show("Esta pago " + txtFac.Text.Trim + " por " + txtTot.Text.Trim + Chr(13) + "fué hecho desde Cuentas por pagar", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Case Else
                        Respuesta = MessageBox.Show("Desea borrar el pago " + txtFac.Text.Trim + " por " + txtTot.Text.Trim + " ?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                        ' Declining leaves the payment and the form as they are; accepting deletes
                        ' it and clears the form.
                        If Respuesta = MsgBoxResult.Yes Then
                            Proceso_Borrar()
                            Proceso_Cancelar()
                        End If
                End Select
            Case 6
                Try
                    ' Any exception raised while resetting is swallowed, so cancelling never shows
                    ' an error.
                    Proceso_Cancelar()
                    Inicializar_saldos()
                Catch Excep As Exception
                End Try
            Case 8
                Try
                Catch Excep As Exception
                End Try

            Case 10
                ' The document dialog reads modTipRep. This path sets 1, and the document menu
                ' sets 0. A new dialog each time, so it lists the payments as they are now.
                modTipRep = 1
                frmConPag = New frmDot_ConsultarDocs
                frmConPag.ShowDialog()
                ' An empty modClavePrv after the dialog closes means nothing was chosen, and focus
                ' goes back to the supplier key.
                If modClavePrv = "" Then
                    txtPrv.Focus()
                Else
                    txtPrv.Text = modClavePrv
                    txtFac.Text = modClaveDoc
                    If Len(txtFac.Text) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtFac, "Debe indicar un número de factura")
                        txtFac.Focus()
                    Else
                        ErrorProv.SetError(txtFac, "")
                        Call ActivarInactivar_controles(True)
                        ' The payment is fetched by the consecutive number modIntCon, which the
                        ' dialog sets, not by the supplier and invoice text.
                        strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Con = " + PreparaStr(modIntCon)
                        Call Leer_Fac()
                        ' When the record exists, the form is opened for editing the date only:
                        ' the percentage frame, the total and GroupBox9 stay locked.
                        If bolExisteDoc = True Then
                            dtpFec.Enabled = True
                            tbaPrincipal.Buttons(2).Enabled = True
                            fraPorc.Enabled = False
                            txtTot.Enabled = False
                            GroupBox9.Enabled = False
                            Call Calcular_Pagos()
                            Call Calcular_Totales()
                            dtpFec.Focus()
                        Else
                            Beep()
                            ErrorProv.SetError(txtFac, "La factura no existe")
                            txtFac.Focus()
                        End If
                    End If
                    ' Runs whether or not the record was found, so txtTot shows modDecTotal even
                    ' when the "La factura no existe" error is set.
                    txtTot.Text = Format(modDecTotal, "#,##0.00")
                    ' Retained VAT selects the second assignment routine, the same rule
                    ' Proceso_Tot applies.
                    If decIvaRet = 0 Then
                        Asignar_Valores()
                    Else
                        Asignar_Valores2()
                    End If
                    ' The DIOT amount boxes stay disabled after loading, so the breakdown is
                    ' view-only until Proceso_Tot enables it.
                    ActivarInactivar_diot(False)
                End If
        End Select
    End Sub
    Private Sub mnuRepDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The wait cursor covers the time taken to build the dialog; the cursor is reset once the
        ' modal dialog closes.
        Cursor.Current = Cursors.WaitCursor
        Dim _frmDot_ConsultarDiot As New frmDot_ConsultarDiot
        _frmDot_ConsultarDiot.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuAltFac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim _frmDot_Factura As New frmDot_Factura
        _frmDot_Factura.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Cursor.Current = Cursors.WaitCursor
        ' The dialog reads the supplier through these globals and filters by modClavePrv;
        ' modTipRep 0 selects the document list mode, as opposed to 1 on the toolbar path.
        modCvePrv = txtPrv.Text.Trim
        modNomPrv = lblNomPrv.Text.Trim
        Dim _frmDot_ConsultarDocs As New frmDot_ConsultarDocs
        modClavePrv = txtPrv.Text.Trim
        modTipRep = 0
        _frmDot_ConsultarDocs.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after modClaveDoc has been read through the global.
        _frmDot_ConsultarDocs.Dispose()
        txtFac.Text = modClaveDoc
        Call Proceso_Fac()
        ' The supplier globals are cleared so that later dialogs do not inherit this filter.
        modCvePrv = ""
        modNomPrv = ""
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuAltDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDoc.Click
        Cursor.Current = Cursors.WaitCursor
        Dim _frmDot_Factura As New frmDot_Factura
        _frmDot_Factura.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub txtPrv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' Runs on every change but does the lookup only once the text reaches MaxLength, so a
        ' partly typed key never queries the database.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            Call ActivarInactivar_controles(True)
            Call Leer_Prv()
            If bolExistePrv = True Then
                txtPrv.Enabled = False
                ErrorProv.SetError(txtPrv, "")
                ' Delete and cancel become available once a valid supplier is locked in.
                tbaPrincipal.Buttons(4).Enabled = True
                tbaPrincipal.Buttons(6).Enabled = True
                txtFac.Enabled = False
                txtFac.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no existe")
                txtPrv.Focus()
            End If
        End If
    End Sub
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        ' Enter or Down completes the key. An empty box keeps focus, and anything else is
        ' left-padded so it can reach MaxLength and trigger the lookup.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                ' Left-pads to five digits, e.g. "42" becomes "00042". Text already five long gets
                ' no padding, and text longer than five makes StrDup receive a negative count,
                ' which raises an ArgumentException.
                txtPrv.Text = StrDup((5 - Len(txtPrv.Text)), "0") & txtPrv.Text
            End If
        End If
    End Sub
    Private Sub txtPrv_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        ' Enter, Tab and Escape are swallowed here because KeyDown and KeyUp act on them;
        ' suppressing them keeps them out of the text and stops the default beep.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        ' Only digits and control keys such as Backspace get through; every other character is
        ' dropped.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        ' Enter or Down on the invoice number runs the same load as the document menu.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Fac()
        End If
    End Sub
    Private Sub txtFac_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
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
        ' Up or Escape abandons the invoice and returns to supplier entry, clearing everything
        ' loaded so far.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Call Proceso_Cancelar()
            txtPrv.Focus()
        End If
    End Sub
    Private Sub txtTot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Call Proceso_Tot()
        End If
    End Sub
    Private Sub Proceso_Tot()
        ' Opens save, delete and cancel together, because once the total is confirmed the payment
        ' is complete enough for any of them.
        tbaPrincipal.Buttons(2).Enabled = True
        tbaPrincipal.Buttons(4).Enabled = True
        tbaPrincipal.Buttons(6).Enabled = True
        Call ActivarInactivar_diot(True)
        ' With retained VAT present, the 0% and exempt bases cannot be edited.
        If decIvaRet > 0 Then
            txtVa0.Enabled = False
            txtVaEx.Enabled = False
        Else
            txtVa0.Enabled = True
            txtVaEx.Enabled = True
        End If
        ' The "0" prefix builds the invoice key, different from the "1" used when loading the
        ' payment. Leer_Fac runs strDoc, so strDoc is set to this key, and Calcular_Pagos shows
        ' the invoice's Importe, Pagos and Saldo, from which Asignar_Valores prorates.
        strClave = "0" & txtPrv.Text.Trim & txtFac.Text.Trim
        strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Cve = " + PreparaStr(strClave)
        Call Leer_Fac()
        Call Calcular_Pagos()
        If decIvaRet = 0 Then
            Asignar_Valores()
        Else
            Asignar_Valores2()
        End If
        Call ActivarInactivar_diot(True)
    End Sub
    Private Sub txtTot_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTot.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        ' Amount boxes also accept "." and "-". The filter does not limit how many appear, so text
        ' such as "1.2.3" passes here and is turned into 0 by the conversion in KeyDown.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtTot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
        End If
    End Sub
    Private Sub txtVa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Implicit conversion from the text; an empty or malformed entry throws, and the
                ' Catch turns it into 0 rather than rejecting it.
                decVa15 = txtVa15.Text
            Catch Excep As Exception
                decVa15 = 0
            End Try
            txtVa15.Text = Format(decVa15, "#,##0.00")
            ' VAT is the base times the first configured rate, e.g. a rate of 16 turns 1,000.00
            ' into 160.00. The result is stored unrounded and only the display is formatted to two
            ' decimals.
            decIva15 = decVa15 * mIva0 / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtVa15_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIva15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva15 = txtIva15.Text
            Catch Excep As Exception
                decIva15 = 0
            End Try
            txtIva15.Text = Format(decIva15, "#,##0.00")
            ' Works backwards from the VAT, e.g. 160.00 at a rate of 16 gives 1,000.00. This
            ' depends on mIva0 being nonzero, because Decimal division by zero throws and this
            ' line is outside the Try.
            decVa15 = decIva15 / (mIva0 / 100)
            txtVa15.Text = Format(decVa15, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtIva15_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIvaNa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Non-creditable VAT is entered on its own; no base is derived from it, and it
                ' affects only the totals.
                decIvaNa15 = txtIvaNa15.Text
            Catch Excep As Exception
                decIvaNa15 = 0
            End Try
            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtIvaNa15_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa15.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtVa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa10 = txtVa10.Text
            Catch Excep As Exception
                decVa10 = 0
            End Try
            txtVa10.Text = Format(decVa10, "#,##0.00")
            ' Same rule as the first rate, using mIva1, e.g. a rate of 11 turns 500.00 into 55.00.
            decIva10 = decVa10 * mIva1 / 100
            txtIva10.Text = Format(decIva10, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtVa10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIva10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva10 = txtIva10.Text
            Catch Excep As Exception
                decIva10 = 0
            End Try
            txtIva10.Text = Format(decIva10, "#,##0.00")
            ' Reverse of the second rate; mIva1 must be nonzero for the same reason as mIva0.
            decVa10 = decIva10 / (mIva1 / 100)
            txtVa10.Text = Format(decVa10, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtIva10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIvaNa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIvaNa10 = txtIvaNa10.Text
            Catch Excep As Exception
                decIvaNa10 = 0
            End Try
            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtIvaNa10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa10.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtVa0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa0.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' The 0% base has no VAT counterpart to update, so only the totals are recomputed.
                decVa0 = txtVa0.Text
            Catch Excep As Exception
                decVa0 = 0
            End Try
            txtVa0.Text = Format(decVa0, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtVa0_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa0.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtVaEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVaEx.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' The exempt base, like the 0% base, feeds only Calcular_Totales.
                decVaEx = txtVaEx.Text
            Catch Excep As Exception
                decVaEx = 0
            End Try
            txtVaEx.Text = Format(decVaEx, "#,##0.00")
            Call Calcular_Totales()
        End If
    End Sub
    Private Sub txtVaEx_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaEx.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        ' Any change of date moves straight on to the total box.
        txtTot.Focus()
    End Sub
    Private Sub mnuPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrv.Click
        Dim _frmDot_ConsultaProveedores As New frmDot_ConsultaProveedores
        _frmDot_ConsultaProveedores.ShowDialog()
        ' An empty modClavePrv after the supplier search means nothing was picked.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            ' Setting the text also fires txtPrv_TextChanged, which looks the supplier up itself
            ' when the key fills MaxLength; the explicit Leer_Prv call also covers shorter keys.
            txtPrv.Text = modClavePrv
            Call ActivarInactivar_controles(True)
            Call Leer_Prv()
            txtPrv.Enabled = False
        End If
    End Sub
    Private Sub mnuAltProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltProv.Click
        Dim _frmDot_AltaProv As New frmDot_AltaProv
        ' The supplier registration dialog returns nothing to this form; focus simply goes back to
        ' the supplier key.
        _frmDot_AltaProv.ShowDialog()
        txtPrv.Focus()
    End Sub
    Private Sub Proceso_Cancelar()
        ' Same reset sequence as Load, apart from the logo, labels and connection, so it can run
        ' after any save, delete or cancel.
        Call Inicializa_CamposTxt()
        Call Inicializar_saldos()
        Call ActivarInactivar_controles(False)
        Call ActivarInactivar_diot(False)
        txtTot.Enabled = False
        txtPrv.Enabled = False
        txtPrv.Text = ""
        txtPrv.Focus()
    End Sub
    Private Sub Proceso_Fac()
        ' An empty invoice number is flagged on the box itself through ErrorProv, and no query is
        ' run.
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura")
            txtFac.Focus()
        Else
            ErrorProv.SetError(txtFac, "")
            Call ActivarInactivar_controles(True)
            strClave = "1" & txtPrv.Text.Trim & txtFac.Text.Trim
            ' Reads by modIntCon, the same lookup as the toolbar dialog path, so both routes load
            ' the same record.
            strDoc = "SELECT * FROM DotDoc WHERE DotDoc_Con = " + PreparaStr(modIntCon)
            Call Leer_Fac()
            If bolExisteDoc = True Then
                dtpFec.Enabled = True
                tbaPrincipal.Buttons(2).Enabled = True
                fraPorc.Enabled = False
                GroupBox9.Enabled = False
                txtTot.Enabled = False
                Call Calcular_Pagos()
                Call Calcular_Totales()
                dtpFec.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtFac, "La factura no existe")
                txtFac.Focus()
            End If
        End If
    End Sub
    Private Sub Proceso_Borrar()
        ' Deletes by the consecutive number, so exactly the record that was loaded is removed,
        ' whatever the supplier and invoice boxes now hold.
        strDoc = "DELETE DotDoc WHERE DotDoc_Con = " + PreparaStr(modIntCon)
        dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDDot)
        ' The SQL text is handed to Actualiza_datos through strDatos, the field that routine
        ' reads.
        strDatos = strDoc
        Call Actualiza_datos()
        Beep()
        ' Type "B" and the activity line record the deletion with invoice, total, date, supplier
        ' key and name, taken from the screen before Proceso_Cancelar clears it.
        strTipo = "B"
        strActividad = "Baja: Pago " + txtFac.Text.Trim + ", " + txtTot.Text.Trim + ", " + dtpFec.Value.ToShortDateString + ", " + txtPrv.Text.Trim + "  " + lblNomPrv.Text.Trim
        ' The audit entry is written only when bolError is False, so a failed delete is not logged
        ' as a removal.
        If bolError = False Then Call Registra_seguridad()
    End Sub
    Private Sub Define_conexion()
        ' The server name and SQL password used in the strings below are read first, through the
        ' licensing class.
        Call claLic.Leer_servidor()
        modstrBDSEG = "BDSeg"
        ' Three connection strings differ only in Initial Catalog (BDSeg, BDOpe and BDDot) and all
        ' use SQL authentication with the same user and password.
        modstrCnnBDSEG = "Data Source=" + modSvrSql + ";User ID=sa" + ";Password=" + modPswSql + ";Initial Catalog=" + modstrBDSEG
        modstrBDOPE = "BDOpe"
        modstrCnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa" + ";Password=" + modPswSql + ";Initial Catalog=" + modstrBDOPE
        modstrBDDOT = "BDDot"
        modstrCnnBDDOT = "Data Source=" + modSvrSql + ";User ID=sa" + ";Password=" + modPswSql + ";Initial Catalog=" + modstrBDDOT
        ' Runs after all three strings are set, so it sees the complete set.
        Call Asigna_modCnx()
    End Sub
End Class
