' Data-access and screen-helper routines for the payment maintenance form. They open the security,
' operations or accounting database through form-level connection objects, run one statement, and
' close and dispose the connection in a Finally block, so each use assigns the connection string
' again before opening. Leer_Opciones, Leer_VectorAnos and Leer_Prv load shared fields and
' controls that later steps read. Conexion_a_Contabilidad sets staCnx, which Leer_Prv checks
' before it refills the account boxes. The account boxes txtCc1 and txtCc2 accept only digits,
' look up each account level by stored procedure once a box is full, and keep focus moving from
' the first box forward.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class frmDot_ManModPagos
    Inherits System.Windows.Forms.Form
    Private bolError As Boolean

    ''' <summary>
    ''' strDatos must hold the statement before this is called. The connection is closed and
    ''' disposed whether or not it succeeds; bolError tells the caller that it failed.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' Reset first so a failure left over from an earlier call cannot be mistaken for a failure
        ' of this one.
        bolError = False
        Try
            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDDot)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure alike, so the next call always reopens from the
            ' connection string rather than reusing an open connection.
            cmdDatos.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Maps the access code in modAccBD to the numeric mode modCnx and the label strNomSvr; any
    ''' unrecognised code falls back to the local mode 0, the same as "010010". Leer_mLicPc reads
    ''' modCnx, and mode 1 skips the license check there.
    ''' </summary>
    Private Sub Asigna_modCnx()

        Select Case modAccBD
            Case "010010" 'Local
                modCnx = 0 'Local
                strNomSvr = "Local"
            Case "010110" '"Red" 
                modCnx = 1 'Sucursal
                strNomSvr = "Red"
            Case "011010" 'VPN 
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0 'Local
                strNomSvr = "Local"
        End Select

    End Sub
    ''' <summary>
    ''' Only tests that the security database can be opened: on success it returns an empty string
    ''' and closes the connection in Finally straight away; on failure it shows the database name
    ''' and returns the exception text. If the connection is already open it returns "" without
    ''' touching it.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                Return ""
            Catch ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSEG.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If
        Return ""
    End Function
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag + "\Sierra1x.png"
        modLogoGrande = modPathImag + "\Sierra1.png"
        modLogoSolo = modPathImag + "\Sierra6.jpg"
        modLogoSierra = modPathImag + "\Sierra4.jpg"
        modSierraNet = modPathImag + "\SierraNet.png"
    End Sub
    ''' <summary>
    ''' Sets bolExistePrv's counterpart bolExisteLicPc by comparing mLicPc with slots 1 to 10 of
    ''' modLicMacAdr after each license routine runs, and stops at the first match. In mode modCnx =
    ''' 1 no comparison is made and the flag is simply set.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then
            Call claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next
            ' The second routine runs only when the first pass found no match and strVerSO
            ' compares at or above "6" as a string.
            If strVerSO >= "6" Then 'Windows 7, Vista, Server 2008
                Call claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next
            End If
        Else
            bolExisteLicPc = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the options row of strUsuarioSistema. intOpc is the sum of the first intMaxOpc digits
    ''' of the vector; for example, with "1011" and intMaxOpc = 4 it is 1+0+1+1 = 3. When no row
    ''' exists, intOpc is 0.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = " & PreparaStr(strUsuarioSistema.ToString)
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        ' Mid returns "" past the end of a short vector, and Val("") is 0, so
                        ' missing positions add nothing.
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else 'Si no hay registro directo toma 0 intOpc  
                intOpc = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

        ' An empty name marks a new record; in that case, or when the stored vector is empty, a
        ' vector of 100 "0" characters is used, so later positional reads always find a digit.
        If strNombre = "" Then
            bolExisteRegistro = False 'Nuevo
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        modOpciones = strVectorOpciones

    End Sub
    ''' <summary>
    ''' Loads column 1 of the SegAnos row for strClaveAnos into strVectorAnos and modVectorAnos.
    ''' When no row exists a message is shown and both fields keep their earlier values.
    ''' </summary>
    Private Sub Leer_VectorAnos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            'Toma valor de vector de Años
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " & PreparaStr(strClaveAnos.ToString)
            cmdDatos = New SqlCommand(strAnos, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Sub inside Try still runs the Finally block, so the reader and the
                    ' connection are closed on this path too.
                    Exit Sub
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub
    Private Sub Carga_controles()

    End Sub
    Private Sub Autoriza_Opciones()

    End Sub
    Private Sub Autoriza_botones()

    End Sub
    ''' <summary>
    ''' Turns a value into a SQL literal for the concatenated statements: blank or whitespace-only
    ''' gives NULL; otherwise quotes are doubled and the trimmed text is wrapped, so " O'Neil "
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Looks up the supplier typed in txtPrv and copies columns 1, 2 and 14 to 18 into the form.
    ''' Each column read has its own Try, so one null or non-string column blanks or defaults that
    ''' field only. bolExistePrv becomes True only when a row was read.
    ''' </summary>
    Private Sub Leer_Prv()

        strClave = txtPrv.Text.Trim
        Try
            bolExistePrv = False
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strProv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(strClave)
            cmdProv = New SqlCommand(strProv, cnnBDOpe)
            dapProv.SelectCommand = New SqlCommand(strProv, cnnBDOpe)
            darProv = cmdProv.ExecuteReader
            If darProv.HasRows Then
                If darProv.Read Then
                    Try
                        lblRfc.Text = darProv.GetString(1).Trim
                    Catch ex As Exception
                        lblRfc.Text = "" 'Break
                    End Try
                    Try
                        lblNomPrv.Text = darProv.GetString(2).Trim
                    Catch ex As Exception
                        lblNomPrv.Text = "" 'Break
                    End Try
                    Try
                        strTipTer = darProv.GetString(14).Trim
                        ' Known type codes select combo indexes 0 to 2; any other code, or a
                        ' failed read, is replaced by "04" at index 0, so strTipTer always matches
                        ' the combo.
                        Select Case strTipTer
                            Case "04" 'Proveedor Nacional
                                cmbTipTer.SelectedIndex = 0
                            Case "05" 'Proveedor Extranjero
                                cmbTipTer.SelectedIndex = 1
                            Case "15" 'Público en General (VENTA DE PUBLICO EN GENERAL)
                                cmbTipTer.SelectedIndex = 2
                            Case Else
                                strTipTer = "04"
                                cmbTipTer.SelectedIndex = 0
                        End Select
                    Catch ex As Exception
                        strTipTer = "04"
                        cmbTipTer.SelectedIndex = 0
                    End Try

                    ' The lblCom label is shown only for the foreign-supplier code "05".
                    Select Case strTipTer
                        Case "04"
                            lblCom.Visible = False
                        Case "05"
                            lblCom.Visible = True
                        Case Else
                            lblCom.Visible = False
                    End Select

                    Try
                        strTipOpe = darProv.GetString(15).Trim
                        ' Same pattern as the third-party type: unknown or unreadable codes become
                        ' "85", shown at index 2.
                        Select Case strTipOpe
                            Case "03"
                                cmbTipOpe.SelectedIndex = 0
                            Case "06"
                                cmbTipOpe.SelectedIndex = 1
                            Case "85"
                                cmbTipOpe.SelectedIndex = 2
                            Case Else
                                strTipOpe = "85"
                                cmbTipOpe.SelectedIndex = 2
                        End Select
                    Catch ex As Exception
                        strTipOpe = "85"
                        cmbTipOpe.SelectedIndex = 2
                    End Try
                    'Esta cuenta contable se toma de la cuenta contable de cliente propia de cada Contribuyente
                    Try
                        strCtaContab = darProv.GetString(16).Trim
                    Catch ex As Exception
                        strCtaContab = "" 'Break
                    End Try
                    ' Called before strCtaContabY is copied, so strCtaContabY gets the trimmed
                    ' account that Exhibe_CtaContab leaves in strCtaContab.
                    Call Exhibe_CtaContab()

                    Try
                        strDescContab = darProv.GetString(17).Trim
                    Catch ex As Exception
                        strDescContab = "" 'Break
                    End Try
                    strCtaContabY = strCtaContab

                    Try
                        strCtaComp = darProv.GetString(18).Trim
                    Catch ex As Exception
                        strCtaComp = "" 'Break
                    End Try

                    ' staCnx is "1" only after Conexion_a_Contabilidad has opened the accounting
                    ' database. Setting these boxes can raise their TextChanged lookups against
                    ' that database.
                    If staCnx = "1" Then
                        Try

                            strCtaContabX = strCtaContab
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)

                        Catch ex As Exception
                        End Try

                    End If
                    bolExistePrv = True
                Else
                    ' A read that returns no row leaves the same defaults as the unknown-code
                    ' cases: "04" at index 0 and "85" at index 2.
                    strTipTer = "04"
                    cmbTipTer.SelectedIndex = 0
                    strTipOpe = "85"
                    cmbTipOpe.SelectedIndex = 2
                End If
            Else
                strTipTer = "04"
                cmbTipTer.SelectedIndex = 0
                strTipOpe = "85"
                cmbTipOpe.SelectedIndex = 2

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdProv.Dispose()
            dapProv.Dispose()
            ' Guarded because the reader stays Nothing if Open or ExecuteReader throws before it
            ' is assigned.
            If darProv IsNot Nothing Then darProv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the header fields, the account boxes and the error marks, disables toolbar buttons 2,
    ''' 4 and 6, and then resets every amount through Inicializar_Valores.
    ''' </summary>
    Private Sub Inicializa_CamposTxt()

        strCvePol = ""
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
        chkHon.Visible = False
        lblCom.Visible = False
        txtTot.Text = ""
        decTot = 0
        lblRfc.Text = ""
        lblPoliza.Text = ""
        dtpFec.Text = ""
        lblNomPrv.Text = ""
        txtFac.Text = ""
        cmbTipTer.Text = Nothing
        cmbTipOpe.Text = Nothing
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
        tbaPrincipal.Buttons(6).Enabled = False
        ErrorProv.SetError(txtFac, "")
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtTot, "")
        ErrorProv.SetError(lblSal, "")
        ErrorProv.SetError(lblTotTot, "")

        Call Inicializar_Valores()

    End Sub
    ''' <summary>
    ''' Each amount box is cleared together with its decimal, so the display and the value used in
    ''' totals stay in step. The *Im* decimals, which have no box here, are zeroed as well.
    ''' </summary>
    Private Sub Inicializar_Valores()

        txtDed.Text = ""
        decDed = 0
        txtVa15.Text = ""
        decVa15 = 0
        txtIva15.Text = ""
        decIva15 = 0
        txtIvaNa15.Text = ""
        decIvaNa15 = 0
        txtVa10.Text = ""
        decVa10 = 0
        txtIva10.Text = ""
        decIva10 = 0
        txtIvaNa10.Text = ""
        decIvaNa10 = 0
        txtVa0.Text = ""
        decVa0 = 0
        txtIva0.Text = ""
        decIva0 = 0
        txtIvaNa0.Text = ""
        decIvaNa0 = 0
        txtVaEx.Text = ""
        decVaEx = 0
        txtIvaEx.Text = ""
        decIvaEx = 0
        txtIvaNaEx.Text = ""
        decIvaNaEx = 0
        lblTotVa.Text = ""
        decVaTot = 0
        lblTotIva.Text = ""
        decIvaTot = 0
        lblTotIvaNa.Text = ""
        decIvaNaTot = 0
        txtIvaRet.Text = ""
        decIvaRet = 0
        lblIvaTra.Text = ""
        decIvaTra = 0
        lblTotTot.Text = ""
        decTotTot = 0
        lblOtrRet.Text = ""
        decOtrRet = 0
        decVaIm15 = 0
        decIvaIm15 = 0
        decIvaNaIm15 = 0
        decVaIm10 = 0
        decIvaIm10 = 0
        decIvaNaIm10 = 0
        decVaIm0 = 0
        decIvaIm0 = 0
        decIvaNaIm0 = 0
        decVaImEx = 0
        decIvaImEx = 0
        decIvaNaImEx = 0
        decIvaDevDsc = 0
        decVaImTot = 0
        decIvaImTot = 0
        decIvaNaImTot = 0

    End Sub
    Private Sub Inicializar_saldos()
        lblImp.Text = ""
        lblPag.Text = ""
        lblSal.Text = ""
    End Sub
    ''' <summary>
    ''' Only the RFC, date and supplier-name controls follow bolValor; the invoice box, both combos,
    ''' both frames and chkDev are disabled for either value.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)

        lblRfc.Enabled = bolValor
        dtpFec.Enabled = bolValor
        lblNomPrv.Enabled = bolValor
        txtFac.Enabled = False
        cmbTipTer.Enabled = False
        cmbTipOpe.Enabled = False
        fraCuenta.Enabled = False
        fraPorc.Enabled = False
        chkDev.Enabled = False

    End Sub
    ''' <summary>
    ''' The 0% and exempt IVA boxes (both credited and non-credited) are disabled whatever bolValor
    ''' is; the base, 15% and 10% boxes follow bolValor.
    ''' </summary>
    Private Sub ActivarInactivar_diot(ByVal bolValor As Boolean)

        txtDed.Enabled = bolValor
        txtVa15.Enabled = bolValor
        txtVa10.Enabled = bolValor
        txtVa0.Enabled = bolValor
        txtVaEx.Enabled = bolValor
        txtIva15.Enabled = bolValor
        txtIva10.Enabled = bolValor
        txtIva0.Enabled = False
        txtIvaEx.Enabled = False
        txtIvaNa15.Enabled = bolValor
        txtIvaNa10.Enabled = bolValor
        txtIvaNa0.Enabled = False
        txtIvaNaEx.Enabled = False

    End Sub
    ''' <summary>
    ''' Splits a stored account in the "NNNN NNNN NNNN NNNN" layout by its length: 4, 9, 14 or 19
    ''' fill one to four boxes from positions 1, 6, 11 and 16. For example, "1101 0001 0002" (14)
    ''' fills boxes 1 to 3 with 1101, 0001 and 0002. Any other length leaves all four boxes empty.
    ''' </summary>
    Private Sub Exhibe_CtaContab()

        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        Call Inicializa_MensajeCuenta()

        Select Case Len(strCtaContabX)
            Case 4
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
                txtCc4.Text = Mid(strCtaContabX, 16, 4)
        End Select
        ' Writing txtCc1 or txtCc2 can fire their TextChanged handlers, which overwrite
        ' strCtaContab with just that level, so the full trimmed account is restored here.
        strCtaContab = strCtaContabX

    End Sub
    Private Sub Inicializa_MensajeCuenta()

        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

    End Sub
    ''' <summary>
    ''' Records whether the accounting database can be opened: staCnx and modStaCnx become "1" or
    ''' "0" and modIntCnx becomes 1 or 0, and the label and tooltip are shown in blue or red to
    ''' match.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + vbCr + "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0 'Si no acepta interfase
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + vbCr + "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1 'si acepta interfase
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Same open-and-close test as PruebaConexion_BDSeg, but for the accounting database and
    ''' without a message box, so the caller decides how to report the failure.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Runs only once the box holds MaxLength characters. It then asks sp_NomMayor for the
    ''' major-account name. In VB, comparing a String with Nothing also treats "" as Nothing, so an
    ''' empty result counts as a missing account.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged

        If Len(txtCc1.Text) = txtCc1.MaxLength Then

            strCtaContab = txtCc1.Text

            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If

        End If

    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown

        ' Enter or Down moves on only when four digits are present; otherwise focus stays here.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress

        ' Enter, Tab and Escape characters are swallowed; navigation for those keys is handled in
        ' KeyDown and KeyUp instead. Any other key passes only if it is a digit or a control
        ' character such as Backspace.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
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
            ' The subaccount is looked up as major, one space, sub, for example "1101 0001", which
            ' is the same layout that Exhibe_CtaContab splits.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the box fires TextChanged again, but with length 0 there is no second
                ' lookup.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp

        'TRATAMIENTO DE FLECHAS ARRIBA Y ABAJO
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If

    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown

        'SI LIMPIO TEXTO DE CUENTA EN TXT CC1, ENTONCES REGRESO AL TXT CC1
        'TRATAMIENTO DE FLECHA ABAJO
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            Select Case Len(txtCc2.Text)

                ' An empty subaccount means a posting at major-account level, which is refused;
                ' the name from Leer_CtaContab (read back through strDesc) is shown in the
                ' message.
                Case 0
                    'SUBCUENTA ES IGUAL A 0000 ENTONCES ES SIGNIFICA QUE ES CUENTA DE MAYOR
                    'NO SE PERMITEN MOVIMIENTOS A NIVEL CUENTA DE MAYOR
                    strCtaContab = txtCc1.Text

                    Call Leer_CtaContab()
                    strDescContab = strDesc

                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " + vbCr + "La cuenta " + txtCc1.Text + " " + strDesc + vbCr + "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()

                Case 1, 2, 3
                    ' Left-pads a short entry to four digits, so "7" becomes "0007". The padded
                    ' text then reaches txtCc2_TextChanged, which runs the lookup once the length
                    ' equals MaxLength.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text

                Case txtCc2.MaxLength
                    'LLENA EL CAMPO,PASA A LA SIGUIENTE CUENTA TXTCC3
                    txtCc3.Focus()

            End Select

        End If

    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True

        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the entry order: the subaccount cannot be edited until a major account has been typed.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

End Class
