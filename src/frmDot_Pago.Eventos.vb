' Records a payment against a supplier's invoice and splits the paid amount into VAT bases and VAT
' amounts by rate. On load the fields are reset, the status bar is filled from module values, and
' the rate captions are built from mIva0 and mIva1. The user first enters a supplier key, which is
' zero-padded and looked up with Leer_Prv. Next comes an invoice number: Proceso_Fac builds
' strClave, reads the document and its payments, and unlocks the amount field only if a balance
' remains. The amount is checked against that balance, then Leer_Fac and Asignar_Valores fill the
' rate fields. Each rate field recomputes its partner and Calcular_Totales, and the decimal fields
' below carry these figures between handlers until toolbar button 2 validates and saves.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ControlTextBoxEntero.ClaseValidaTextBox
Imports ControlTextBoxDecimal.ClaseValidaTextBox
Imports ControlTextBoxString.ClaseValidaTextBox
Imports ControlTextBoxStringNup.ClaseValidaTextBox
Imports System.Management
Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the logo image shown in PicLogo when the form loads.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Set by Leer_Prv; txtPrv_TextChanged reads it to decide whether to lock the supplier key and
    ''' move on to the invoice field.
    ''' </summary>
    Dim bolExistePrv As Boolean
    ''' <summary>
    ''' Document key built as "0" + supplier key + invoice number, so supplier 00012 and invoice 345
    ''' give "000012345"; Leer_Fac runs after it is set in both Proceso_Fac and txtTot_KeyDown.
    ''' </summary>
    Dim strClave As String
    ''' <summary>
    ''' Tested by Proceso_Fac right after Leer_Fac to tell a missing invoice from an existing one.
    ''' </summary>
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' Base amounts per rate; the 15 and 10 fields are paired with the rates mIva0 and mIva1 in the
    ''' key handlers below, and the 0 and Ex fields have no VAT computed.
    ''' </summary>
    Dim decVa15 As Decimal
    Dim decVa10 As Decimal
    Dim decVa0 As Decimal
    Dim decVaEx As Decimal
    ''' <summary>
    ''' VAT amounts for the mIva0 and mIva1 rates, kept in step with their bases by the KeyDown
    ''' handlers.
    ''' </summary>
    Dim decIva15 As Decimal
    Dim decIva10 As Decimal
    ''' <summary>
    ''' Non-creditable VAT, typed in directly with no base recalculated from it.
    ''' </summary>
    Dim decIvaNa15 As Decimal
    Dim decIvaNa10 As Decimal
    ''' <summary>
    ''' When greater than zero, txtTot_KeyDown disables the zero-rate and exempt base fields.
    ''' </summary>
    Dim decIvaRet As Decimal
    ''' <summary>
    ''' Remaining balance of the document; Proceso_Fac reads it after Calcular_Pagos, and only a
    ''' value above zero lets the payment amount be entered.
    ''' </summary>
    Dim decSal As Decimal
    Dim claLic As New claseLicenciamiento
    '------------------ Declaración de variables para el acceso a datos
    Dim cnnBDDotDoc As New SqlConnection
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim cnnBDDot As New SqlConnection
    Dim dapDot As New SqlDataAdapter
    Dim dapDoc As New SqlDataAdapter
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
    Dim strDatos As String      'Cadena para la BDOperador
    Dim strDoc As String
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
    Dim decDocTot As Decimal    'Importe del documento para el prorrateo
    Dim decPor15 As Decimal     'Proporción de cada tasa en el importe del documento
    Dim decPor10 As Decimal
    Dim decPorNa15 As Decimal
    Dim decPorNa10 As Decimal
    Dim decPor0 As Decimal
    Dim decPorEx As Decimal
    Dim decPorIvaRet As Decimal
    Dim decPorIsrRet As Decimal
    ''' <summary>
    ''' Declared with upper bound 3, so it holds four flags, indexes 0 through 3.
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

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar

    ''' <summary>
    ''' Order matters: fields are cleared and controls disabled before the accounting connection is
    ''' opened, so the form starts with only the supplier key usable and focused.
    ''' </summary>
    Private Sub frmCom_AltaDiot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Para exhibir logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Inicializa_CamposTxt()
        Inicializar_saldos()
        ActivarInactivar_controles(False)
        ActivarInactivar_diot(False)
        Conexion_a_Contabilidad()
        txtTot.Enabled = False
        txtPrv.Enabled = True
        txtPrv.Text = ""
        ' Status bar panels 0 to 6 show license, company, user, server and licensed-PC values
        ' taken from module-level variables.
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso
        sbaPrincipal.Panels(4).Text = modNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql
        sbaPrincipal.Panels(6).Text = mLicPc

        ' Captions use format "#0", so a rate of 16 shows as "16%"; the third option is always 0%
        ' and the fourth is fixed text.
        rad1.Text = Format(mIva0, "#0").ToString + "%"
        rad2.Text = Format(mIva1, "#0").ToString + "%"
        rad3.Text = Format(0, "#0").ToString + "%"
        rad4.Text = "Exento"

        lblIva0.Text = "Tasa del " + Format(mIva0, "#0").ToString + "%"
        lblIva1.Text = "Tasa del " + Format(mIva1, "#0").ToString + "%"
        lblIva2.Text = "Tasa del " + Format(0, "#0").ToString + "%"
        lblIva3.Text = "Exento"

        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' Buttons are chosen by their position in the toolbar's Buttons collection, so inserting or
    ''' moving a button shifts every case below.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    ' Saving happens only when ValidaCampos returns True; otherwise the handler
                    ' exits and leaves the entered data on screen for correction.
                    If ValidaCampos() = True Then Proceso_Grabar() Else Exit Sub
                    ' After a save the form is reset and the balances cleared, ready for the next
                    ' supplier; any exception from these steps is shown in a message box with the
                    ' form's title.
                    Proceso_Cancelar()
                    Inicializar_saldos()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                End Try
            Case 4
                Exit Sub
            Case 6
                Try
                    ' Cancels the capture; exceptions here are caught and not reported.
                    Proceso_Cancelar()
                    Inicializar_saldos()
                Catch ex As Exception
                Finally
                End Try
            Case 8
                Try
                Catch ex As Exception

                Finally
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Opens the report dialog modally with a wait cursor, which is restored once the dialog
    ''' closes.
    ''' </summary>
    Private Sub mnuRepDot_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim pReporte As New frmDot_ConsultarDiot
        pReporte.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltFac_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim pFrmDoc As New frmDot_Factura
        pFrmDoc.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Hands the current supplier to the document lookup through module variables set before the
    ''' modal dialog opens, and reads the chosen document back from modClaveDoc after it closes.
    ''' </summary>
    Private Sub mnuConDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Cursor.Current = Cursors.WaitCursor
        modCvePrv = txtPrv.Text.Trim
        modNomPrv = lblNomPrv.Text.Trim
        Dim pFrmDoc As New frmDot_ConsultarDocs
        modClavePrv = txtPrv.Text.Trim
        modTipRep = 0
        pFrmDoc.ShowDialog()
        pFrmDoc.Dispose()
        ' The returned key goes straight into Proceso_Fac; if modClaveDoc is empty, Proceso_Fac
        ' flags the missing invoice number.
        txtFac.Text = modClaveDoc
        Proceso_Fac()
        ' Supplier code and name are cleared after use, but modClavePrv keeps its value.
        modCvePrv = ""
        modNomPrv = ""
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltDoc.Click
        Cursor.Current = Cursors.WaitCursor
        Dim pFrmDoc As New frmDot_Factura
        pFrmDoc.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on every change but looks the supplier up only once the text reaches MaxLength, which
    ''' the Enter padding in txtPrv_KeyDown can trigger.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            ' Controls are enabled before the lookup, so they stay enabled even when the supplier
            ' is not found.
            ActivarInactivar_controles(True)
            Leer_Prv()
            If bolExistePrv = True Then
                ' A found supplier locks the key, disables button 4, enables button 6 and moves
                ' focus to the invoice number.
                txtPrv.Enabled = False
                ErrorProv.SetError(txtPrv, "")
                tbaPrincipal.Buttons(4).Enabled = False
                tbaPrincipal.Buttons(6).Enabled = True
                txtFac.Enabled = True
                txtFac.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no existe")
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        ' Enter or Down on an empty key keeps focus here; otherwise the key is left-padded with
        ' zeros to five characters, e.g. "12" becomes "00012".
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they insert nothing; the key field otherwise accepts
    ''' only digits and control characters such as Backspace.
    ''' </summary>
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down submits the invoice number to Proceso_Fac, which does the lookup and the
    ''' balance check.
    ''' </summary>
    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Fac()
        End If
    End Sub

    ''' <summary>
    ''' Invoice numbers accept only digits and control characters; Enter, Tab and Escape are
    ''' swallowed.
    ''' </summary>
    Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar) = True) Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape abandons the whole capture and returns to the supplier key, not just to the
    ''' previous field.
    ''' </summary>
    Private Sub txtFac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_Cancelar()
            txtPrv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down validates the payment amount against the document balance shown in lblSal
    ''' before the rate breakdown is loaded.
    ''' </summary>
    Private Sub txtTot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The KeyPress filter allows several dots or dashes, so text like "1.2.3" can reach
            ' here; IsNumeric rejects it before CDec is tried.
            If Not IsNumeric(txtTot.Text) Then
                Beep()
                ErrorProv.SetError(txtTot, "El monto de la operación no es válido")
                txtTot.Focus()
                Exit Sub
            End If
            ' Compares against the balance label's text, so with a balance of 1,000.00 an entry of
            ' 1200 is refused and both fields are flagged.
            If CDec(txtTot.Text) > CDec(lblSal.Text) Then
                Beep()
                ErrorProv.SetError(txtTot, "El monto de la operación, es mayor al saldo del documento")
                ErrorProv.SetError(lblSal, "El monto de la operación, es mayor al saldo del documento")
                txtTot.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtTot, "")
            ErrorProv.SetError(lblSal, "")
            ' A valid amount enables save (button 2), keeps button 4 disabled and button 6
            ' enabled.
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(4).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = True
            ActivarInactivar_diot(True)
            ' Each branch of this single-line If runs both statements after the colon: with
            ' retained VAT both the zero-rate and exempt base fields are disabled, otherwise both
            ' are enabled.
            If decIvaRet > 0 Then txtVa0.Enabled = False : txtVaEx.Enabled = False Else txtVa0.Enabled = True : txtVaEx.Enabled = True
            ' The key is rebuilt and the document re-read so Asignar_Valores works from fresh
            ' data; the rate fields are enabled only around these two calls.
            strClave = "0" + txtPrv.Text.Trim + txtFac.Text.Trim
            Leer_Fac()
            Asignar_Valores()
            ActivarInactivar_diot(False)
        End If
    End Sub

    ''' <summary>
    ''' Amount keys allow digits, control characters, the decimal point and a minus sign; the same
    ''' filter is used by every rate field below.
    ''' </summary>
    Private Sub txtTot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTot.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    Private Sub txtTot_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTot.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
        End If
    End Sub


    ''' <summary>
    ''' Parses the base, falling back to 0 on text CDec cannot read, then derives VAT as base ×
    ''' mIva0 / 100, e.g. 1,000.00 at 16 gives 160.00.
    ''' </summary>
    Private Sub txtVa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa15 = CDec(txtVa15.Text)
            Catch ex As Exception
                decVa15 = 0
            End Try
            ' Reformatting shows two decimals while decVa15 and decIva15 keep full precision for
            ' Calcular_Totales.
            txtVa15.Text = Format(decVa15, "#,##0.00")
            decIva15 = decVa15 * CDec(mIva0) / 100
            txtIva15.Text = Format(decIva15, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa15.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Works in reverse: the typed VAT is divided by mIva0 / 100 to recover the base, e.g. 160.00
    ''' at 16 gives 1,000.00, so either field can drive the other.
    ''' </summary>
    Private Sub txtIva15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva15 = CDec(txtIva15.Text)
            Catch ex As Exception
                decIva15 = 0
            End Try
            txtIva15.Text = Format(decIva15, "#,##0.00")
            decVa15 = decIva15 / (CDec(mIva0) / 100)
            txtVa15.Text = Format(decVa15, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIva15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva15.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Non-creditable VAT at this rate is stored as typed, with unreadable text taken as 0, and
    ''' only the totals are refreshed.
    ''' </summary>
    Private Sub txtIvaNa15_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa15.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIvaNa15 = CDec(txtIvaNa15.Text)
            Catch ex As Exception
                decIvaNa15 = 0
            End Try
            txtIvaNa15.Text = Format(decIvaNa15, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIvaNa15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa15.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the first rate but using mIva1: VAT = base × mIva1 / 100, then totals are
    ''' recomputed.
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
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa10.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recovers the base from the typed VAT by dividing by mIva1 / 100, mirroring txtIva15_KeyDown.
    ''' </summary>
    Private Sub txtIva10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIva10 = CDec(txtIva10.Text)
            Catch ex As Exception
                decIva10 = 0
            End Try
            txtIva10.Text = Format(decIva10, "#,##0.00")
            decVa10 = decIva10 / (CDec(mIva1) / 100)
            txtVa10.Text = Format(decVa10, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIva10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva10.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Stored as typed with no base derived, like txtIvaNa15.
    ''' </summary>
    Private Sub txtIvaNa10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIvaNa10.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decIvaNa10 = CDec(txtIvaNa10.Text)
            Catch ex As Exception
                decIvaNa10 = 0
            End Try
            txtIvaNa10.Text = Format(decIvaNa10, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtIvaNa10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIvaNa10.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Zero-rate base has no VAT to derive, so only the value and the totals are updated.
    ''' </summary>
    Private Sub txtVa0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVa0.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVa0 = CDec(txtVa0.Text)
            Catch ex As Exception
                decVa0 = 0
            End Try
            txtVa0.Text = Format(decVa0, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVa0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVa0.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Exempt base is handled like the zero-rate base: parsed, reformatted, then totalled.
    ''' </summary>
    Private Sub txtVaEx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVaEx.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                decVaEx = CDec(txtVaEx.Text)
            Catch ex As Exception
                decVaEx = 0
            End Try
            txtVaEx.Text = Format(decVaEx, "#,##0.00")
            Calcular_Totales()
        End If
    End Sub

    Private Sub txtVaEx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaEx.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If (Char.IsNumber(e.KeyChar)) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then Else e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any change of date sends focus to the payment amount.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        txtTot.Focus()
    End Sub

    ''' <summary>
    ''' After the supplier lookup dialog closes, an empty modClavePrv means nothing was chosen and
    ''' focus returns to the key field.
    ''' </summary>
    Private Sub mnuPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrv.Click
        Dim pFrmPrv As frmDot_ConsultaProveedores
        pFrmPrv = New frmDot_ConsultaProveedores
        pFrmPrv.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            ' Assigning Text raises txtPrv_TextChanged, which already runs Leer_Prv when the key
            ' is full length; the explicit call here runs whatever the key's length.
            txtPrv.Text = modClavePrv
            ActivarInactivar_controles(True)
            Leer_Prv()
            txtPrv.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the new-supplier dialog modally and returns focus to the key field; the new key is not
    ''' filled in automatically.
    ''' </summary>
    Private Sub mnuAltProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltProv.Click
        Dim pFrmPrv As frmDot_AltaProv
        pFrmPrv = New frmDot_AltaProv
        pFrmPrv.ShowDialog()
        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' Clearing txtPrv raises TextChanged, but an empty key never reaches MaxLength, so no lookup
    ''' runs; balances are not reset here, so callers follow with Inicializar_saldos.
    ''' </summary>
    Private Sub Proceso_Cancelar()
        Inicializa_CamposTxt()
        ActivarInactivar_controles(False)
        ActivarInactivar_diot(False)
        txtTot.Enabled = False
        txtPrv.Enabled = True
        txtPrv.Text = ""
        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' An empty invoice number is flagged without a lookup; otherwise the document is read by
    ''' strClave and its payments are totalled.
    ''' </summary>
    Private Sub Proceso_Fac()
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura")
            txtFac.Focus()
        Else
            ErrorProv.SetError(txtFac, "")
            ActivarInactivar_controles(True)
            strClave = "0" + txtPrv.Text.Trim + txtFac.Text.Trim
            Leer_Fac()
            If bolExisteDoc = True Then
                ' decSal is tested right after Calcular_Pagos, so that call must come first; a
                ' balance of zero or less is reported as already paid.
                Calcular_Pagos()
                If decSal > 0 Then
                    ' With a positive balance the invoice number is locked and the amount,
                    ' percentage frame and returns checkbox are unlocked.
                    txtFac.Enabled = False
                    ErrorProv.SetError(txtFac, "")
                    txtTot.Enabled = True
                    fraPorc.Enabled = True
                    chkDev.Enabled = True
                    txtTot.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtFac, "La factura ya está pagada")
                    txtFac.Focus()
                End If
            Else
                Beep()
                ErrorProv.SetError(txtFac, "La factura no existe")
                txtFac.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The server name and SQL password are read into the connection strings after
    ''' claLic.Leer_servidor runs, so that call must come first.
    ''' </summary>
    Private Sub Define_conexion()
        claLic.Leer_servidor()
        modstrBDSEG = "BDSeg"
        ' The three connection strings share the server and credentials and differ only in
        ' catalog: BDSeg, BDOpe and BDDot.
        modstrCnnBDSEG = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDSEG
        modstrBDOPE = "BDOpe"
        modstrCnnBDOpe = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDOPE
        modstrBDDOT = "BDDot"
        modstrCnnBDDOT = "Data Source=" + modSvrSql + ";User ID=sa;Password=" + modPswSql + ";Initial Catalog=" + modstrBDDOT
        ' Runs last, once all three connection strings are set.
        Asigna_modCnx()
    End Sub

End Class
