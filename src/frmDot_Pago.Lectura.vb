' Data-access and field-setup routines for the payment form: probes of the security and accounting
' connections, reads of the user's option vector, the year vector and the supplier record, and a
' runner that executes whatever SQL is in strDatos. Each database routine assigns the connection
' string, opens the shared connection field, does its work and closes and disposes that connection
' in Finally, so every call opens its own session. Results travel through form-level fields such
' as strVectorOpciones, strCtaContab, staCnx and the dec* amounts rather than through return
' values. Leer_Prv refills the account boxes only when staCnx is "1", the value
' Conexion_a_Contabilidad sets after a successful probe. The txtCc1 and txtCc2 handlers check each
' typed account segment against the accounting database as soon as a box is full.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmDot_Pago
    Inherits System.Windows.Forms.Form

#Region "Metodos de Actualiza Datos"

    ''' <summary>
    ''' Set by Actualiza_datos: False on entry, True if the statement threw, so callers can test it
    ''' right after the call.
    ''' </summary>
    Private bolError As Boolean

    ''' <summary>
    ''' Runs the statement already stored in strDatos as a non-query on a fresh connection built
    ''' from modstrCnnBDDOT. The connection is closed and disposed in Finally on both success and
    ''' failure, and its string is reassigned before each Open.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDDot.ConnectionString = modstrCnnBDDOT
            cnnBDDot.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDDot)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True

            ' The error is only shown; bolError tells the caller that the statement failed.
            System.Windows.Forms.MessageBox.Show("Error al actualizar datos:" + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        Finally
            cmdDatos.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Maps the access code in modAccBD to modCnx (0 local, 1 network, 2 internet) and a label in
    ''' strNomSvr. Any unknown code falls back to local, so "010110" gives modCnx = 1 and anything
    ''' else but the three codes gives 0.
    ''' </summary>
    Private Sub Asigna_modCnx()

        Select Case modAccBD
            Case "010010" 'Local  
                modCnx = 0
                strNomSvr = "Local"

            Case "010110" 'Red
                modCnx = 1
                strNomSvr = "Red"

            Case "011010" 'Internet
                modCnx = 2
                strNomSvr = "Internet"

            Case Else
                modCnx = 0
                strNomSvr = "Local"

        End Select


    End Sub

    ''' <summary>
    ''' Probe only: on success it returns "", but Finally still closes and disposes the connection,
    ''' so the caller never receives it open. On failure it shows a message and returns the
    ''' exception text. A non-empty result therefore means the security database is unreachable.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String

        If Me.cnnBDSEG.State <> ConnectionState.Open Then
            Try
                Me.cnnBDSEG.ConnectionString = modstrCnnBDSEG
                Me.cnnBDSEG.Open()

                Return ""

            Catch excErr As System.Exception

                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & Me.cnnBDSEG.Database, _
                                "Error...", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                Return excErr.Message

            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        Else
            Return ""

        End If

    End Function

    Private Sub Carga_ParametrosImagenes()

        ' Each logo path is the image folder plus a backslash and a fixed file name; no check is
        ' made that the files exist.
        modLogoChico = modPathImag + "\Sierra1x.png"
        modLogoGrande = modPathImag + "\Sierra1.png"
        modLogoSolo = modPathImag + "\Sierra6.jpg"
        modLogoSierra = modPathImag + "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"


    End Sub

#Region "Vacia los parametros de Seguridad modVectorOpciones y modMaxOpc"

    ''' <summary>
    ''' Sets bolExisteLicPc. For modCnx other than 1, each of the two license routines is called in
    ''' turn and slots 1 to 10 of modLicMacAdr are compared with mLicPc afterwards; the first match
    ''' sets the flag and leaves. With modCnx = 1 the check is skipped and the flag is True.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then
            claLicMacAdr.Licencia_MacAdr()

            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next

            ' strVerSO is compared as text, so this second routine runs only when the version
            ' string sorts at or after "6".
            If strVerSO >= "6" Then
                'Alternativa para Vista*******************************            
                claLicMacAdrVista.Licencia_MacAdrVista()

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
    ''' Loads the option row for strUsuarioSistema from SegOpciones: column 1 is the name and column
    ''' 2 the option vector. intOpc becomes the sum of the first intMaxOpc characters read as
    ''' digits. For example, "10110" with intMaxOpc = 5 gives 3, and a non-digit counts as 0.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @Clave"
            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strUsuarioSistema.ToString))
            darTemp = cmdDatos.ExecuteReader()

            ' An empty result is not an error here: intOpc is left at 0 and the fallback below
            ' supplies the vector.
            If darTemp.HasRows = True Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    System.Windows.Forms.MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If

            Else
                intOpc = 0
            End If

        Catch excErr As Exception
            System.Windows.Forms.MessageBox.Show(excErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

        ' Decided after the connection is closed. If strNombre is still empty, the user counts as
        ' unregistered and gets 100 zeros. A named user with an empty vector also gets 100 zeros,
        ' so modOpciones is never left empty.
        If strNombre = "" Then
            bolExisteRegistro = False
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
    ''' Reads column 1 of the SegAnos row for strClaveAnos into strVectorAnos and modVectorAnos.
    ''' When no row is found only a message is shown and modVectorAnos keeps its previous value.
    ''' </summary>
    Private Sub Leer_VectorAnos()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave"
            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strClaveAnos.ToString))
            darTemp = cmdDatos.ExecuteReader()

            If darTemp.HasRows = True Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)

                    modVectorAnos = strVectorAnos

                Else
                    System.Windows.Forms.MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                End If

            Else
                System.Windows.Forms.MessageBox.Show("No existe: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            End If

        Catch ex As Exception

            System.Windows.Forms.MessageBox.Show("Error al leer registro: " + Err.Number.ToString + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()

        End Try

    End Sub

#End Region

#Region "Carga de valores y/o contenidos de los controles"

    Private Sub Carga_controles()

    End Sub

    Private Sub Autoriza_Opciones()

    End Sub

    Private Sub Autoriza_botones()

    End Sub

    ''' <summary>
    ''' Builds a SQL text literal for statements assembled by concatenation. Blank input gives the
    ''' bare word NULL; otherwise quotes are doubled and the trimmed value is wrapped, so O'Neil
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If

        strValor = Replace(strValor, "'", "''")

        PreparaStr = "'" & strValor.Trim & "'"

    End Function

    ''' <summary>
    ''' Parameter counterpart of PreparaStr: blank input becomes DBNull.Value, anything else is
    ''' trimmed, so "  12 " is sent as "12".
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function
#End Region

#Region "Leer_Prv"

    ''' <summary>
    ''' Loads the supplier whose key is in txtPrv into the form. The column positions are fixed: 1
    ''' RFC, 2 name, 14 third-party type, 15 operation type, 16 account, 17 account description, 18
    ''' complementary account. When no row is found, the two type combos get their defaults and
    ''' bolExistePrv stays False.
    ''' </summary>
    Private Sub Leer_Prv()

        strClave = txtPrv.Text.Trim
        Try
            bolExistePrv = False
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strProv = "SELECT * FROM OpePrv " & _
            "WHERE OpePrv_Cve = @Cve"
            cmdProv = New SqlClient.SqlCommand(strProv, cnnBDOpe)
            cmdProv.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            ' dapProv gets its own command with the same query and parameter; only cmdProv is
            ' executed in this method.
            dapProv.SelectCommand = New SqlClient.SqlCommand(strProv, cnnBDOpe)
            dapProv.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            darProv = cmdProv.ExecuteReader()

            If darProv.HasRows = True Then
                If darProv.Read Then

                    ' Each column is read in its own Try because GetString throws on a NULL
                    ' column. That way one empty field falls back to its default without
                    ' abandoning the rest of the record.
                    Try
                        lblRfc.Text = darProv.GetString(1).Trim

                    Catch excErr As Exception
                        lblRfc.Text = ""

                    End Try

                    Try
                        lblNomPrv.Text = darProv.GetString(2).Trim

                    Catch excErr As Exception
                        lblNomPrv.Text = ""

                    End Try

                    Try
                        strTipTer = darProv.GetString(14).Trim
                        ' The third-party code chooses the combo row. Any unknown or unreadable
                        ' value is forced to "04" at row 0, so strTipTer always matches the combo.
                        Select Case strTipTer
                            Case "04"
                                cmbTipTer.SelectedIndex = 0
                            Case "05"
                                cmbTipTer.SelectedIndex = 1
                            Case "15"
                                cmbTipTer.SelectedIndex = 2
                            Case Else
                                strTipTer = "04"
                                cmbTipTer.SelectedIndex = 0
                        End Select

                    Catch excErr As Exception
                        strTipTer = "04"
                        cmbTipTer.SelectedIndex = 0

                    End Try

                    ' The commission label is shown only for type "05".
                    Select Case strTipTer
                        Case "04"
                            lblCom.Visible = False
                        Case "05"
                            lblCom.Visible = True
                        Case Else
                            lblCom.Visible = False
                    End Select

                    Try
                        strTipOpe = darProv.GetString(15).Trim()
                        ' Operation codes map to rows 0, 1 and 2. Anything else, including a NULL
                        ' column, becomes "85" at row 2.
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

                    Catch excErr As Exception
                        strTipOpe = "85"
                        cmbTipOpe.SelectedIndex = 2

                    End Try

                    Try
                        strCtaContab = darProv.GetString(16).Trim

                    Catch excErr As Exception
                        strCtaContab = ""

                    End Try
                    ' Splits strCtaContab into the four account boxes. Setting their Text raises
                    ' the TextChanged handlers below, which look up the account name once a box
                    ' reaches its MaxLength.
                    Exhibe_CtaContab()

                    Try
                        strDescContab = darProv.GetString(17).Trim

                    Catch excErr As Exception
                        strDescContab = ""

                    End Try
                    ' Keeps a copy of the supplier's account as loaded, separate from
                    ' strCtaContab, which the txtCc handlers overwrite while the user types.
                    strCtaContabY = strCtaContab

                    Try
                        strCtaComp = darProv.GetString(18).Trim
                    Catch excErr As Exception
                        strCtaComp = ""
                    End Try

                    ' With the accounting interface active, the boxes are refilled from fixed
                    ' positions whatever the length. Mid returns "" past the end of the string, so
                    ' a short account just leaves later boxes empty.
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)

                        Catch excErr As Exception
                        End Try
                    End If

                    bolExistePrv = True

                Else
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

        Catch excErr As Exception
            MessageBox.Show(excErr.Message.ToString)

        Finally
            If cmdProv IsNot Nothing Then cmdProv.Dispose()
            dapProv.Dispose()
            If darProv IsNot Nothing Then darProv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Clears the header fields, the account boxes and the error-provider marks. It disables
    ''' toolbar buttons 2, 4 and 6, then resets every amount through Inicializar_Valores.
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

        Inicializar_Valores()


    End Sub

    ''' <summary>
    ''' Each text box is reset together with its decimal field so that displayed and stored amounts
    ''' agree. The Im* amounts have no box and are only zeroed.
    ''' </summary>
    Private Sub Inicializar_Valores()
        'Inicializa todas las variables de los textbox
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

        lblImp.Text = ""    ' "Importe"; 
        lblPag.Text = ""    ' "Pagos"; 
        lblSal.Text = ""    ' "Saldo"; 

    End Sub

#Region "Procedimiento de activar ó inactivar controles del formulario"

    ''' <summary>
    ''' Only RFC, date, supplier name and invoice follow bolValor. The type combos, the account
    ''' frame, the percentage frame and the return check box are disabled on every call.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        lblRfc.Enabled = bolValor
        dtpFec.Enabled = bolValor
        lblNomPrv.Enabled = bolValor
        txtFac.Enabled = bolValor

        cmbTipTer.Enabled = False
        cmbTipOpe.Enabled = False

        fraCuenta.Enabled = False

        fraPorc.Enabled = False
        chkDev.Enabled = False

    End Sub

#End Region

#Region "Procedimiento de activar ó inactivar controles de la DIOT"
    ''' <summary>
    ''' The zero-rate and exempt IVA boxes, both paid and not-credited, are always disabled; the
    ''' other amount boxes follow bolValor.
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

#End Region

    ''' <summary>
    ''' The account is stored as four-digit segments separated by one character at positions 5, 10
    ''' and 15, so only lengths 4, 9, 14 and 19 are split. For example "1101 0001 0002" (14) fills
    ''' three boxes; any other length leaves all four empty. The trimmed value is written back to
    ''' strCtaContab.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        Inicializa_MensajeCuenta()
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
        strCtaContab = strCtaContabX

    End Sub

    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
    End Sub

    ''' <summary>
    ''' Sets the interface state from a probe of the accounting database: staCnx and modIntCnx
    ''' become "1"/1 when PruebaConexion_BDCnt returns "", otherwise "0"/0. The label and tooltip
    ''' color and text change with the state, and modStaCnx receives the same value.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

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

        modStaCnx = staCnx


    End Sub

    ''' <summary>
    ''' Same probe as PruebaConexion_BDSeg but without a message box: "" on success, the exception
    ''' text on failure, and the connection is closed and disposed either way.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String

        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
                Me.cnnBDCnt.Open()

                Return ""

            Catch excErr As System.Exception

                Return excErr.Message

            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""

        End If

    End Function

    ''' <summary>
    ''' Once the first segment is full, sp_NomMayor is executed through Leer_NomCta and the result
    ''' is read from strCtaM123. A String compared with Nothing in VB is also true for "", so an
    ''' empty name is treated as an unknown main account and focus stays on the box.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 = Nothing Then
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            Else
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            End If
        End If
    End Sub



    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down leaves the first segment only when it holds exactly four characters.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape are swallowed as characters because navigation is done in KeyDown
        ' and KeyUp. Any other key that is neither a number nor a control character is rejected,
        ' so Backspace still works.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the sub-account as "main sub", joined with one space to match the stored format,
    ''' through sp_NomSub. An unknown account empties the box; that fires this handler again, but
    ''' the box is no longer full, so no second lookup runs.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text
            strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 = Nothing Then
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            Else
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' Up or Escape returns to the first segment.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down on an empty second segment looks up the main account only to name it in the
    ''' rejection message, because postings at main-account level are refused. Shorter entries are
    ''' left-padded with zeros, so "7" becomes "0007"; the new Text raises TextChanged, which
    ''' validates it once it reaches MaxLength.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        Dim intI As Integer
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            intI = Len(txtCc2.Text)
            If intI = 0 Then
                strCtaContab = txtCc1.Text
                Leer_CtaContab()
                strDescContab = strDesc
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " + Chr(13) + _
                                "La cuenta " + txtCc1.Text + " " + strDesc + Chr(13) + _
                                 "es una cuenta de mayor. ", "Cuenta contable no autorizada", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Focus()

            ElseIf intI = 1 OrElse intI = 2 OrElse intI = 3 Then
                txtCc2.Text = StrDup((4 - Len(txtCc2.Text)), "0") + txtCc2.Text
            ElseIf intI = txtCc2.MaxLength Then
                txtCc3.Focus()

            End If
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps the second segment from being entered before the first: an empty first box sends
        ' focus back to it.
        If Len(txtCc1.Text) = 0 Then txtCc1.Focus()
    End Sub


End Class
