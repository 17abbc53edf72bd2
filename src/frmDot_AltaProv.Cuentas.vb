' Handles entry, lookup and validation of segmented accounting keys typed into three sets of four
' text boxes on frmDot_AltaProv: the plain set, the x set and the y set. A key is up to four
' 4-digit segments joined by single spaces, so full keys are 4, 9, 14 or 19 characters long. The
' handlers pad segments, look up level names through stored procedures and the CntCat table, and
' refuse keys that do not exist or still have child accounts. The methods pass data through shared
' fields rather than parameters: strCtaContab holds the key being queried, and strDesc,
' bolExisteCnt and bolExisteNivInf carry results back, so callers save and restore strCtaContab
' around each lookup. Menu handlers fill the boxes from a catalog dialog through modClaveCnt.
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports System.Data
Imports CrystalDecisions.shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Management
Imports ConsEnDiot
Imports System.Math

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires on every edit, but only acts when the third x segment reaches MaxLength. It then looks
    ''' up the name of the three-level account, e.g. "1105", "0001" and "0002" give "1105 0001
    ''' 0002". Clearing the box in the failure branch re-enters this handler, but the empty text is
    ''' below MaxLength, so nothing repeats.
    ''' </summary>
    Private Sub txtCc3x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc3x.TextChanged
        If Len(txtcc3x.Text) = txtcc3x.MaxLength Then
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' Comparing a String with Nothing in VB treats Nothing as an empty string, so an empty
            ' name is rejected the same way as a missing row or a failed query, both of which
            ' leave Nothing from Leer_NomCta.
            If strCtaM123 <> Nothing Then
                lblSub2x.Text = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc3x.Text = ""
                txtcc3x.SelectAll()
                txtcc3x.Focus()
                Exit Sub
            End If
            ' Focus moves on only after a successful lookup; the failure branch exits with focus
            ' kept on this box.
            txtcc4x.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape step back to the second segment; txtCc4x_KeyUp does the same toward this box.
    ''' </summary>
    Private Sub txtCc3x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc2x.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only Enter and Down act. With this box empty, the key ends at the second segment and is
    ''' checked as it stands. One to three digits are left-padded with zeros, and a full box moves
    ''' on.
    ''' </summary>
    Private Sub txtCc3x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyDown
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Exit Sub
        Select Case Len(txtcc3x.Text)
            Case 0
                ' Verifica_Ccx rebuilds the key from all four x boxes, fills the labels and sets
                ' bolExisteNivInf and bolExisteCnt, which are read straight after. If nothing at
                ' all was typed, it only focuses the first box and returns without setting the
                ' flags.
                Verifica_Ccx()
                ' Postings are allowed only at the last level, so a key with children is refused
                ' even though it exists.
                If bolExisteNivInf Then
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + "La cuenta " + Chr(13) + strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc3x.Focus()
                Else
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' On a missing account, the second segment is cleared rather than this
                        ' empty one, which sends the user back to it.
                        txtcc2x.Text = ""
                        txtcc2x.Focus()
                    End If
                End If
            Case 1, 2, 3
                ' Pads to four characters, e.g. "7" becomes "0007". When MaxLength is 4, the
                ' change raises TextChanged, which performs the name lookup.
                txtcc3x.Text = StrDup(4 - Len(txtcc3x.Text), "0") + txtcc3x.Text
            Case txtcc3x.MaxLength
                txtcc4x.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they insert nothing, since KeyDown and KeyUp do
    ''' the navigation for them. Digits and control keys such as Backspace pass, and anything else
    ''' is dropped. Char.IsNumber also accepts non-ASCII numeric characters.
    ''' </summary>
    Private Sub txtCc3x_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc3x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the user from entering the third segment before the earlier ones. With no first
    ''' segment, focus goes there; with a first segment that is not four characters, the second
    ''' segment is emptied and focused. Only the length of the first segment is tested, not that of
    ''' the second.
    ''' </summary>
    Private Sub txtCc3x_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc3x.GotFocus
        If Len(txtcc2x.Text) = 0 Then
            If Len(txtCc1x.Text) = 0 Then
                txtCc1x.Focus()
            Else
                If Len(txtCc1x.Text) = 4 Then
                    txtcc2x.Focus()
                Else
                    txtcc2x.Text = ""
                    txtcc2x.Focus()
                End If
            End If
        Else
            If Len(txtCc1x.Text) = 4 Then
                txtcc3x.Focus()
            Else
                txtcc2x.Text = ""
                txtcc2x.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Performs the same lookup as txtCc3x_TextChanged for the full four-segment key, e.g. "1105
    ''' 0001 0002 0003" (19 characters). It also stores the name in strDesc, which the subaccount
    ''' messages show. Focus stays here because this is the last segment.
    ''' </summary>
    Private Sub txtCc4x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc4x.TextChanged
        If Len(txtcc4x.Text) = txtcc4x.MaxLength Then
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3x.Text = strCtaM123.Trim()
                strDesc = strCtaM123.Trim()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc4x.Text = ""
                txtcc4x.SelectAll()
                txtcc4x.Focus()
                Exit Sub
            End If
        End If
    End Sub
    Private Sub txtCc4x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtcc3x.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors txtCc3x_KeyDown for the last segment; with a full box it runs Verifica_Ccx so the
    ''' labels and flags reflect the complete key.
    ''' </summary>
    Private Sub txtCc4x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyDown
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Exit Sub
        Select Case Len(txtcc4x.Text)
            Case 0
                Verifica_Ccx()
                If bolExisteNivInf Then
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + "La cuenta " + Chr(13) + strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc4x.Focus()
                Else
                    ' Unlike the third segment, a missing account here clears this box itself.
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtcc4x.Text = ""
                        txtcc4x.Focus()
                    End If
                End If
            Case 1, 2, 3
                txtcc4x.Text = StrDup(4 - Len(txtcc4x.Text), "0") + txtcc4x.Text
            Case txtcc4x.MaxLength
                Verifica_Ccx()
        End Select
    End Sub
    ''' <summary>
    ''' Uses the same filter as txtCc3x_KeyPress, but accepted keys are also passed to the form's
    ''' OnKeyPress, which raises the form's own KeyPress event with these arguments.
    ''' </summary>
    Private Sub txtCc4x_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc4x.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Redirects focus only while the third segment is empty. It goes to the first segment if that
    ''' is blank, otherwise to the earliest empty one of the second and third.
    ''' </summary>
    Private Sub txtCc4x_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc4x.GotFocus
        If Len(txtcc3x.Text) = 0 Then
            If Len(txtcc2x.Text) = 0 Then
                If Len(txtCc1x.Text) = 0 Then
                    txtCc1x.Focus()
                Else
                    txtcc2x.Focus()
                End If
            Else
                txtcc3x.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Picks an account from the catalog dialog for the plain boxes. The dialog is expected to
    ''' leave the chosen key in the shared modClaveCnt; an empty value means nothing was picked.
    ''' </summary>
    Private Sub mniConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click
        Try
            Dim frmConCta As New frmDot_CatCtaDesMay
            frmConCta.ShowDialog()
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If
            ' Splits the spaced key at fixed positions 1, 6, 11 and 16, skipping the separators.
            ' For example, "1105 0001" gives "1105", "0001", "" and "", because Mid past the end
            ' returns an empty string.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            Inicializa_MensajeCuenta()
            ' Verifica_Cc overwrites strCtaContab through Agregar_espacios and its lookups, so the
            ' picked key is kept in strCtaContabX and restored before the length test.
            strCtaContab = modClaveCnt
            strCtaContabX = strCtaContab
            Verifica_Cc()
            strCtaContab = strCtaContabX
            ' The spaced length tells how many levels the key has: 4, 9, 14 or 19 characters for
            ' one to four segments. That many Exhibe_ calls then fill the labels.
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
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow as mniConCatCta_Click for the x boxes. Assigning the boxes from left
    ''' to right raises their TextChanged handlers, such as txtCc3x_TextChanged. Each handler sees
    ''' the earlier segments already filled and runs its own name lookup and focus move.
    ''' </summary>
    Private Sub mniConCatComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatComp.Click
        Try
            Dim frmConCta As New frmDot_CatCtaDesMay
            frmConCta.ShowDialog()
            If modClaveCnt = "" Then
                txtCc1x.Focus()
                Exit Sub
            End If
            txtCc1x.Text = Mid(modClaveCnt, 1, 4)
            txtcc2x.Text = Mid(modClaveCnt, 6, 4)
            txtcc3x.Text = Mid(modClaveCnt, 11, 4)
            txtcc4x.Text = Mid(modClaveCnt, 16, 4)
            Inicializa_MensajeCuentax()
            strCtaContab = modClaveCnt
            strCtaContabX = strCtaContab
            Verifica_Ccx()
            strCtaContab = strCtaContabX
            Select Case Len(strCtaContab)
                Case 4
                    Exhibe_Mayorx()
                Case 9
                    Exhibe_Mayorx()
                    Exhibe_Sub1x()
                Case 14
                    Exhibe_Mayorx()
                    Exhibe_Sub1x()
                    Exhibe_Sub2x()
                Case 19
                    Exhibe_Mayorx()
                    Exhibe_Sub1x()
                    Exhibe_Sub2x()
                    Exhibe_Sub3x()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same flow again for the y boxes, saving the key in strCtaContabY around
    ''' Verifica_Ccy.
    ''' </summary>
    Private Sub ConsultarCatalogoDeCuentasToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarCatalogoDeCuentasToolStripMenuItem.Click
        Try
            Dim frmConCta As New frmDot_CatCtaDesMay
            frmConCta.ShowDialog()
            If modClaveCnt = "" Then
                txtcc1y.Focus()
                Exit Sub
            End If
            txtcc1y.Text = Mid(modClaveCnt, 1, 4)
            txtcc2y.Text = Mid(modClaveCnt, 6, 4)
            txtcc3y.Text = Mid(modClaveCnt, 11, 4)
            txtcc4y.Text = Mid(modClaveCnt, 16, 4)
            Inicializa_MensajeCuentay()
            strCtaContab = modClaveCnt
            strCtaContabY = strCtaContab
            Verifica_Ccy()
            strCtaContab = strCtaContabY
            Select Case Len(strCtaContab)
                Case 4
                    Exhibe_Mayory()
                Case 9
                    Exhibe_Mayory()
                    Exhibe_Sub1y()
                Case 14
                    Exhibe_Mayory()
                    Exhibe_Sub1y()
                    Exhibe_Sub2y()
                Case 19
                    Exhibe_Mayory()
                    Exhibe_Sub1y()
                    Exhibe_Sub2y()
                    Exhibe_Sub3y()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statement in strNomCta, one of the sp_NomSub procedures, and stores the first
    ''' column of the first row in strCtaM123. Resetting it to Nothing first means a missing row or
    ''' a failed query both reach callers as Nothing, which they report as an unknown account.
    ''' </summary>
    Private Sub Leer_NomCta()
        strCtaM123 = Nothing
        Try
            ' The connection string is assigned before every Open because the same connection
            ' object is disposed at the end of each call.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose() : cnnBDCntNomCta.Close() : cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strCtaContab in CntCat and returns results through fields: strDesc gets the trimmed
    ''' second column, and bolExisteCnt becomes True only when a row is read. Both are reset first,
    ''' so a missing key or an error leaves "" and False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' The key must be in spaced form, e.g. "1105 0001", because CntCat_Clave is matched
            ' and prefixed in that form throughout this class.
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            If dapCuenta IsNot Nothing Then dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close() : cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Validates the key in the plain boxes. It fills the label of each ancestor level, decides
    ''' whether the key has children, and finally reads the key itself so that strDesc and
    ''' bolExisteCnt describe it. Callers read those fields afterward.
    ''' </summary>
    Private Sub Verifica_Cc()
        ' strClave holds the digits without separators, so four full segments give 16 characters;
        ' Agregar_espacios turns it into the spaced strCtaContab.
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
        If Len(strClave) = 0 Then txtCc1.Focus() : Exit Sub
        Agregar_espacios()
        Inicializa_MensajeCuenta()
        ' Defaults to "has children", which stands for any length the Select does not cover,
        ' including a first segment alone. Only the queries for 8 and 12 digits, or a full
        ' 16-digit key, can clear it.
        bolExisteNivInf = True
        Select Case Len(strClave)
            ' For example, "1105" and "0001" give strClave "11050001" and strCtaContab "1105
            ' 0001". The mayor "1105" is read into lblMayor, and the children are keys 14
            ' characters long whose first 9 characters are "1105 0001".
            Case 8
                ' strCtaContabAnt saves the full key because Leer_CtaContab reads strCtaContab;
                ' the field is swapped for each ancestor prefix and restored after each read.
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' With three segments, the children are full 19-character keys that start with the
                ' 14-character key.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                strDescContab = strDesc
                lblSub2.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' A fourth-level key cannot have children, so no query is needed.
                bolExisteNivInf = False
        End Select
        ' Reads the whole key last, so its description replaces the ancestor one left in
        ' strDescContab.
        Leer_CtaContab()
        strDescContab = strDesc

    End Sub
    ''' <summary>
    ''' Performs the same validation as Verifica_Cc for the x boxes, writing descriptions to
    ''' strDescCompDlls and the x labels.
    ''' </summary>
    Private Sub Verifica_Ccx()
        strClave = (txtCc1x.Text.Trim + txtcc2x.Text.Trim + txtcc3x.Text.Trim + txtcc4x.Text.Trim).Trim
        If Len(strClave) = 0 Then txtCc1x.Focus() : Exit Sub
        Agregar_espaciosx()
        Inicializa_MensajeCuentax()
        bolExisteNivInf = True
        Select Case Len(strClave)
            Case 8
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblMayorx.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblMayorx.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub1x.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblMayorx.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub1x.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub2x.Text = strDesc
                strCtaContab = strCtaContabAnt
                bolExisteNivInf = False
            ' strClave holds at most as many characters as the four boxes allow, so this branch
            ' applies only when their combined digits reach 19.
            Case 19
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblMayorx.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub1x.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub2x.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4) & " " & Mid(strCtaContab, 16, 4)
                Leer_CtaContab()
                strDescCompDlls = strDesc
                lblSub3x.Text = strDesc
                strCtaContab = strCtaContabAnt
                bolExisteNivInf = False

        End Select
        ' Leaves strDesc and bolExisteCnt set for the full key; callers such as txtCc3x_KeyDown
        ' test bolExisteCnt right after.
        Leer_CtaContab()
    End Sub
    ''' <summary>
    ''' Inserts a space after every four digits of strClave. Only 1, 2, 4, 8, 12 or 16 digits
    ''' produce a key. Any other length, e.g. 11 digits, leaves strCtaContab as "", which
    ''' Leer_CtaContab then looks up.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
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
    ''' <summary>
    ''' Applies the same spacing rules to the x boxes.
    ''' </summary>
    Private Sub Agregar_espaciosx()
        strClave = (txtCc1x.Text.Trim + txtcc2x.Text.Trim + txtcc3x.Text.Trim + txtcc4x.Text.Trim).Trim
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

    ''' <summary>
    ''' Clears the four level labels so that names from a previous key are not shown beside a new
    ''' one.
    ''' </summary>
    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = "" : lblSub1.Text = "" : lblSub2.Text = "" : lblSub3.Text = ""
    End Sub

    Private Sub Inicializa_MensajeCuentax()
        lblMayorx.Text = "" : lblSub1x.Text = "" : lblSub2x.Text = "" : lblSub3x.Text = ""
    End Sub
    Private Sub Inicializa_MensajeCuentay()
        lblMayory.Text = "" : lblSub1y.Text = "" : lblSub2y.Text = "" : lblSub3y.Text = ""
    End Sub
    ''' <summary>
    ''' Runs the child query built in strNivInf and sets bolExisteNivInf when it returns any row. On
    ''' an error, the flag is set True, so the account is refused as if it had children.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            bolExisteNivInf = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose() : dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close() : cnnBDCnt2.Dispose()
        End Try

    End Sub
End Class
