' Loads one supplier record from the OpePrv table into the supplier form's controls, with helper
' lookups that fill the city, state and country labels from their own tables. Leer_Prv is the hub.
' It reads the supplier row by fixed column ordinal, then calls Leer_Ciudad and Leer_Pais, which
' read the keys it has just written into txtCiu and txtPais. Every reader opens a shared
' connection field and closes and disposes it in its Finally block, so each call sets the
' connection string again before opening. The other routines clear or enable the form's fields,
' quote or parameterise values for SQL, and run a prepared statement held in strDatos.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Management


Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the supplier whose key is in txtPrv and copies each column into its control.
    ''' bolExisteRegistro ends True only when a row was found and fully read. A blank key is sent as
    ''' DBNull, and "= NULL" matches no row, so a blank key takes the no-row branch.
    ''' </summary>
    Private Sub Leer_Prv()
        strClave = txtPrv.Text.Trim
        Try
            bolExisteRegistro = False

            ' The connection field is closed and disposed in Finally on every call, so its
            ' connection string is assigned again before each Open.
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpe)
            cmdProveedores.Parameters.AddWithValue("@Cve", ValorParametroSql(strClave))
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpe)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametroSql(strClave))
            darProveedores = cmdProveedores.ExecuteReader()

            ' Column ordinals follow the table's column order because the query uses SELECT *.
            ' Adding or reordering columns in OpePrv shifts every GetString index below.
            If darProveedores.HasRows Then
                If darProveedores.Read Then
                    ' GetString throws on a NULL or non-string column. Each field has its own Try,
                    ' so one bad column blanks only that control and the rest still load.
                    Try
                        txtRfc.Text = darProveedores.GetString(1).Trim
                    Catch ex As Exception
                        txtRfc.Text = ""
                    End Try
                    Try
                        txtNom.Text = darProveedores.GetString(2).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtDom.Text = darProveedores.GetString(3).Trim
                    Catch ex As Exception
                        txtDom.Text = ""
                    End Try
                    Try
                        txtCol.Text = darProveedores.GetString(4).Trim
                    Catch ex As Exception
                        txtCol.Text = ""
                    End Try
                    Try
                        txtCiu.Text = darProveedores.GetString(5).Trim
                    Catch ex As Exception
                        txtCiu.Text = ""
                    End Try

                    ' Must run after txtCiu is filled, because Leer_Ciudad looks up the key in
                    ' txtCiu.Text and sets lblCiu and strEdo from it.
                    Leer_Ciudad()
                    ' Appends the state. For example, city "MONTERREY" and state "NUEVO LEON" give
                    ' "MONTERREY, NUEVO LEON". With no city row, both parts are empty and the
                    ' label becomes ", ".
                    lblCiu.Text = lblCiu.Text.Trim + ", " + strEdo
                    modCiu = lblCiu.Text.Trim
                    Try
                        txtPais.Text = darProveedores.GetString(26).Trim
                    Catch ex As Exception
                        txtPais.Text = ""
                    End Try
                    ' Reads the key just placed in txtPais. If that key matches no country,
                    ' Leer_Pais replaces it with "MX".
                    Leer_Pais()

                    Try
                        txtNac.Text = darProveedores.GetString(27).Trim
                    Catch ex As Exception
                        txtNac.Text = ""
                    End Try
                    ' An empty or NULL nationality column is shown as "MEXICANA" rather than left
                    ' blank.
                    If txtNac.Text = "" Then
                        txtNac.Text = "MEXICANA"
                    End If

                    Try
                        txtCp.Text = darProveedores.GetString(6).Trim
                    Catch ex As Exception
                        txtCp.Text = ""
                    End Try
                    Try
                        txtTel.Text = darProveedores.GetString(7).Trim
                    Catch ex As Exception
                        txtTel.Text = ""
                    End Try
                    Try
                        txtFax.Text = darProveedores.GetString(8).Trim
                    Catch ex As Exception
                        txtFax.Text = ""
                    End Try
                    Try
                        txtEma.Text = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        txtEma.Text = ""
                    End Try
                    Try
                        txtCC.Text = darProveedores.GetString(28).Trim
                    Catch ex As Exception
                        txtCC.Text = ""
                    End Try
                    Try
                        txtFol.Text = darProveedores.GetString(10).Trim
                    Catch ex As Exception
                        txtFol.Text = ""
                    End Try
                    Try
                        txtCur.Text = darProveedores.GetString(11).Trim
                    Catch ex As Exception
                        txtCur.Text = ""
                    End Try
                    ' If the group column cannot be read, the catch is empty, so txtGpo keeps
                    ' whatever text it held before this call, and Leer_Gpo is skipped.
                    Try
                        txtGpo.Text = darProveedores.GetString(12).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try
                    Try
                        ' On a read failure the catch is empty, so modVecSel keeps its previous
                        ' value and Exhibir_VecSel is not called.
                        modVecSel = darProveedores.GetString(13).Trim
                        Exhibir_VecSel()
                    Catch ex As Exception
                    End Try
                    Try
                        strTipTer = darProveedores.GetString(14).Trim

                        ' The combo items are ordered to match the codes: index 0 is "04", 1 is
                        ' "05" and 2 is "15". Any other stored code, or a NULL, is normalised to
                        ' "04" at index 0.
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
                    Catch ex As Exception
                        strTipTer = "04"
                        cmbTipTer.SelectedIndex = 0
                    End Try

                    Try
                        strTipOpe = darProveedores.GetString(15).Trim
                        ' The items map "03", "06" and "85" to indexes 0, 1 and 2. Unknown or NULL
                        ' codes fall back to "85" at index 2, the same default used when no
                        ' supplier row exists.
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


                    Try
                        strCtaContab = darProveedores.GetString(16).Trim
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try
                    ' Exhibe_CtaContab runs only for a non-empty account, so a supplier without
                    ' one leaves the account fields as they were.
                    If strCtaContab <> "" Then
                        Exhibe_CtaContab()
                    End If
                    Try
                        strDescContab = darProveedores.GetString(17).Trim
                    Catch ex As Exception
                        strDescContab = ""
                    End Try

                    ' Keeps a copy of the main account before the display calls for the dollar and
                    ' euro accounts run.
                    strCtaContabY = strCtaContab

                    Try
                        strCtaCompDlls = darProveedores.GetString(18).Trim
                    Catch ex As Exception
                        strCtaCompDlls = ""
                    End Try
                    If strCtaCompDlls <> "" Then
                        Exhibe_CtaComp()
                    End If

                    Try
                        strDescCompDlls = darProveedores.GetString(19).Trim
                    Catch ex As Exception
                        strDescCompDlls = ""
                    End Try

                    ' Restores strCtaContab from the copy, so the value that reaches the split at
                    ' 206 is the one read from column 16, whatever the display calls in between
                    ' leave in it.
                    strCtaContab = strCtaContabY

                    strCtaContabY = strCtaContab

                    Try
                        strCtaCompEuro = darProveedores.GetString(32).Trim
                    Catch ex As Exception
                        strCtaCompEuro = ""
                    End Try
                    If strCtaCompEuro <> "" Then
                        Exhibe_CtaCompEuro()
                    End If

                    Try
                        strDescCompEuro = darProveedores.GetString(33).Trim
                    Catch ex As Exception
                        strDescCompEuro = ""
                    End Try

                    strCtaContab = strCtaContabY

                    ' The accounts are split into their four text boxes only when staCnx is "1".
                    ' Otherwise the split boxes are left untouched here.
                    If staCnx = "1" Then
                        If strCtaContab <> "" Then
                            Try
                                strCtaContabX = strCtaContab
                                ' The account is taken as four 4-character groups, each followed
                                ' by one separator character. For "1234-5678-9012-3456", Mid gives
                                ' "1234" from 1, "5678" from 6, "9012" from 11 and "3456" from 16.
                                ' A shorter string yields shorter or empty groups.
                                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                                txtCc3.Text = Mid(strCtaContabX, 11, 4)
                                txtCc4.Text = Mid(strCtaContabX, 16, 4)
                            Catch ex As Exception
                            End Try
                        End If

                        If strCtaCompDlls <> "" Then
                            Try
                                strCtaContabX = strCtaCompDlls
                                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                                txtcc3x.Text = Mid(strCtaContabX, 11, 4)
                                txtcc4x.Text = Mid(strCtaContabX, 16, 4)
                                ' The dollar check box is ticked only when a dollar account was
                                ' stored.
                                chkDlls.Checked = True

                            Catch ex As Exception
                            End Try
                        End If

                        If strCtaCompEuro <> "" Then
                            Try
                                strCtaContabX = strCtaCompEuro
                                txtcc1y.Text = Mid(strCtaContabX, 1, 4)
                                txtcc2y.Text = Mid(strCtaContabX, 6, 4)
                                txtcc3y.Text = Mid(strCtaContabX, 11, 4)
                                txtcc4y.Text = Mid(strCtaContabX, 16, 4)
                                ' Ticked only when a euro account exists, mirroring the dollar
                                ' case above.
                                chkEuros.Checked = True
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    Try
                        ' If this read fails, the empty catch skips Leer_Zon and leaves txtZon
                        ' with its previous text.
                        txtZon.Text = darProveedores.GetString(20).Trim
                        Leer_Zon()
                    Catch ex As Exception
                    End Try

                    Try
                        txtNomCom.Text = darProveedores.GetString(21).Trim
                    Catch ex As Exception
                        txtNomCom.Text = ""
                    End Try

                    ' These two values are reset on every successful load and are not read from
                    ' the row.
                    strTabPre = "0"
                    decDsc = 0


                    Try
                        ' Days and credit use typed getters, so a NULL there becomes 0 instead of
                        ' an empty box.
                        intDias = darProveedores.GetInt32(24)
                    Catch ex As Exception
                        intDias = 0
                    End Try
                    ' The format "##0" shows 0 as "0" and 45 as "45".
                    txtDias.Text = Format(intDias, "##0").ToString

                    Try
                        decCre = darProveedores.GetDecimal(25)
                    Catch ex As Exception
                        decCre = 0
                    End Try
                    ' For example, 12345.5 is shown as "12,345.50".
                    txtCre.Text = (Format(decCre, "#,##0.00")).ToString
                    Try
                        txtCveSat.Text = darProveedores.GetString(29).Trim
                    Catch ex As Exception
                        txtCveSat.Text = ""
                    End Try
                    Try
                        txtCtaBan.Text = darProveedores.GetString(30).Trim
                    Catch ex As Exception
                        txtCtaBan.Text = ""
                    End Try

                    ' Set only after every column has been processed. An exception caught by the
                    ' outer handler leaves it False.
                    bolExisteRegistro = True

                    ' Exit Sub inside Try still runs the Finally block, so the reader and
                    ' connection are released on this path too.
                    Exit Sub

                Else
                    ' A reported row that cannot be read gets the same combo defaults as a missing
                    ' supplier.
                    strTipTer = "04"
                    cmbTipTer.SelectedIndex = 0

                    strTipOpe = "85"
                    cmbTipOpe.SelectedIndex = 2
                    Exit Sub
                End If
            Else
                ' No supplier with this key: only the two type combos get their defaults, and the
                ' other fields keep what they held.
                strTipTer = "04"
                cmbTipTer.SelectedIndex = 0

                strTipOpe = "85"
                cmbTipOpe.SelectedIndex = 2
                Exit Sub

            End If

        Catch ex As Exception
            ' Connection or query errors are shown to the user and not rethrown, so callers learn
            ' of a failure only through bolExisteRegistro staying False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdProveedores IsNot Nothing Then cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL text the caller has already put in strDatos, for example a statement
    ''' built with PreparaStr. There is no Catch, so a failure reaches the caller after the
    ''' connection is closed and disposed.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables every editable supplier control together. Both currency check boxes are
    ''' also unticked whichever value is passed, so a later load must tick them again.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        fraCuenta.Enabled = bolValor
        fraCuentaX.Enabled = bolValor
        fraCuentaY.Enabled = bolValor

        chkDlls.Enabled = bolValor
        chkEuros.Enabled = bolValor

        chkDlls.Checked = False
        chkEuros.Checked = False

        txtRfc.Enabled = bolValor
        txtNom.Enabled = bolValor
        txtDom.Enabled = bolValor
        txtCol.Enabled = bolValor
        txtCiu.Enabled = bolValor
        txtPais.Enabled = bolValor
        txtNac.Enabled = bolValor
        txtCp.Enabled = bolValor
        txtTel.Enabled = bolValor
        txtFax.Enabled = bolValor
        txtEma.Enabled = bolValor
        txtCC.Enabled = bolValor
        ' When modStaCnx is "0", the SAT key and bank account stay disabled even when enabling.
        ' For values other than "0" and "1", their enabled state is left as it was.
        Select Case modStaCnx
            Case Is = "0"
                txtCveSat.Enabled = False
                txtCtaBan.Enabled = False
            Case Is = "1"
                txtCveSat.Enabled = bolValor
                txtCtaBan.Enabled = bolValor
        End Select
        txtFol.Enabled = bolValor
        txtCur.Enabled = bolValor

        txtGpo.Enabled = bolValor
        txtZon.Enabled = bolValor
        fraSel.Enabled = bolValor
        cmbTipTer.Enabled = bolValor
        cmbTipOpe.Enabled = bolValor

        txtDias.Enabled = bolValor
        txtCre.Enabled = bolValor
        txtNomCom.Enabled = bolValor

        ' Toolbar buttons are addressed by position, so reordering the toolbar buttons changes
        ' which actions these lines toggle.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
        tbaPrincipal.Buttons(14).Enabled = bolValor
        tbaPrincipal.Buttons(18).Enabled = bolValor


    End Sub

    ''' <summary>
    ''' Returns the form to a blank state for a new key: it clears every field, label, account part
    ''' and error marker, and it enables toolbar button 2.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        chkDlls.Checked = False
        chkEuros.Checked = False
        strNac = ""
        txtCc1.Text = "" : txtCc2.Text = "" : txtCc3.Text = "" : txtCc4.Text = ""
        txtCc1x.Text = "" : txtcc2x.Text = "" : txtcc3x.Text = "" : txtcc4x.Text = ""
        txtcc1y.Text = "" : txtcc2y.Text = "" : txtcc3y.Text = "" : txtcc4y.Text = ""
        strDesc = ""
        strCtaContab = ""
        ErrorProv.SetError(txtCc1, "")
        Inicializa_MensajeCuenta()
        Inicializa_MensajeCuentax()
        Inicializa_MensajeCuentay()

        txtPrv.Text = ""
        tbaPrincipal.Buttons(2).Enabled = True
        txtRfc.Text = ""
        txtNom.Text = ""
        txtDom.Text = ""
        txtCol.Text = ""
        txtCiu.Text = ""
        txtPais.Text = ""
        txtNac.Text = ""
        lblCiu.Text = ""
        lblPais.Text = ""
        txtCp.Text = ""
        txtTel.Text = ""
        txtFax.Text = ""
        txtEma.Text = ""
        txtCC.Text = ""
        txtCveSat.Text = ""
        lblCveSat.Text = ""
        txtCtaBan.Text = ""
        txtFol.Text = ""
        txtCur.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""
        txtZon.Text = ""
        lblZon.Text = ""

        txtDias.Text = ""
        txtCre.Text = ""
        txtNomCom.Text = ""
        cmbTipTer.Text = Nothing
        cmbTipOpe.Text = Nothing
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtRfc, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtDom, "")
        ErrorProv.SetError(txtCol, "")
        ErrorProv.SetError(txtCiu, "")
        ErrorProv.SetError(txtCp, "")
        ErrorProv.SetError(txtTel, "")
        ErrorProv.SetError(txtFax, "")
        ErrorProv.SetError(txtEma, "")
        ErrorProv.SetError(txtCC, "")
        ErrorProv.SetError(txtFol, "")
        ErrorProv.SetError(txtCur, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtZon, "")
        ' Resets the selection string to 100 "0" characters, then redraws the selection controls
        ' from it.
        modVecSel = StrDup(100, "0")
        Exhibir_VecSel()
        Exhibe_grid2()


    End Sub

    ''' <summary>
    ''' Builds a SQL literal for text that will be concatenated into a statement. For example,
    ''' "O'Hara " becomes "'O''Hara'". Blank or all-space input returns the unquoted keyword NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Doubling each single quote keeps the value inside its literal. The trim is done
        ' afterwards, on the already escaped text.
        strValor = Replace(strValor, "'", "''")
        Return ("'" + strValor.Trim + "'")
    End Function

    ''' <summary>
    ''' Used for query parameters: blank input becomes DBNull, and anything else is trimmed, so keys
    ''' with leading or trailing spaces still match.
    ''' </summary>
    Private Function ValorParametroSql(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Looks up the city key in txtCiu. It puts the city name in lblCiu and the state in strEdo,
    ''' which Leer_Prv appends to the label.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            lblCiu.Text = ""
            strEdo = ""
            cnnBDOpeCiudades.ConnectionString = modstrCnnBDOpe
            cnnBDOpeCiudades.Open()
            ' Clears lblCiu first so a key that matches no row leaves the label empty. strEdo is
            ' cleared likewise and read only when a row exists.
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiudades)
            cmdCiudades.Parameters.AddWithValue("@Cve", ValorParametroSql(txtCiu.Text))
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiudades)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametroSql(txtCiu.Text))
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    lblCiu.Text = darCiudades.GetString(1).Trim
                End If
                Try
                    ' This read sits outside the Read check, but HasRows being True means Read has
                    ' already succeeded. A NULL state gives an empty strEdo.
                    strEdo = darCiudades.GetString(2).Trim
                Catch ex As Exception
                    strEdo = ""
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiudades.Close()
            cnnBDOpeCiudades.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the country key in txtPais and shows its name in lblPais. strClavePais holds that
    ''' name and stays empty when nothing is found.
    ''' </summary>
    Private Sub Leer_Pais()
        strClavePais = ""
        Try
            lblPais.Text = ""
            cnnBDDotPais.ConnectionString = modstrCnnBDDOT
            cnnBDDotPais.Open()
            strPais = "SELECT * FROM DotPai WHERE DotPai_Cve = @Cve"
            cmdPais = New SqlCommand(strPais, cnnBDDotPais)
            cmdPais.Parameters.AddWithValue("@Cve", ValorParametroSql(txtPais.Text))
            dapPais.SelectCommand = New SqlCommand(strPais, cnnBDDotPais)
            dapPais.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametroSql(txtPais.Text))
            darPais = cmdPais.ExecuteReader()
            If darPais.HasRows Then
                If darPais.Read Then
                    lblPais.Text = darPais.GetString(1).Trim
                    strClavePais = lblPais.Text.Trim
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPais IsNot Nothing Then cmdPais.Dispose()
            dapPais.Dispose()
            If darPais IsNot Nothing Then darPais.Close()
            cnnBDDotPais.Close()
            cnnBDDotPais.Dispose()
        End Try
        ' Runs after the Finally block, so the "MX" fallback also applies when the lookup threw
        ' and the error was shown. The label, however, stays empty.
        If strClavePais = "" Then
            txtPais.Text = "MX"
        End If
    End Sub


    ''' <summary>
    ''' Handles a typed city key in three steps: validate its format, read the city, then confirm a
    ''' row was found. Focus moves to the postal code only if both checks pass.
    ''' </summary>
    Private Sub Proceso_claveCiudad()
        If Valida_ClaveCiudad() = False Then
            Exit Sub
        End If
        Leer_Ciudad()

        If Valida_RegistroCiudad() = False Then
            Exit Sub
        End If
        txtCp.Focus()
    End Sub

    ''' <summary>
    ''' Same validate, read, validate sequence for the VAT key. Unlike the city case, focus is not
    ''' moved afterwards.
    ''' </summary>
    Private Sub Proceso_claveIva()
        If Valida_ClaveIva() = False Then
            Exit Sub
        End If

        Leer_Iva()
        If Valida_RegistroIva() = False Then
            Exit Sub
        End If
    End Sub

End Class
