' Event handlers for the supplier entry form: they drive keyboard movement between fields, look up
' codes the user types or picks from lookup dialogs, and dispatch the toolbar to query, save,
' cancel, delete and account-clearing actions. Entry starts in the supplier key box, and once a
' full key is typed the key box and the query button are locked until txtRfc_KeyUp releases them.
' Zone and group codes are zero-padded on Enter and looked up once their text reaches full length,
' with ErrorProv marking a code that is not found. Lookup dialogs hand back their choice through
' module variables such as modClavePrv, where an empty string means nothing was chosen. Database
' checks build a new SqlCommand and reader on each call and report through shared Boolean flags
' such as bolExistePrv.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports dllActualizaBDDiot.Module1
Imports dllActualizaSsDat.clsActualizaSsDat
Imports dllActualizaSsKey.clsActualizaSsKey

Partial Public Class frmDot_AltaProv
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "


#End Region


    ''' <summary>
    ''' Order matters here: every box is disabled and reset first, and then only txtPrv is
    ''' re-enabled, so the user must give a supplier key before anything else can be edited.
    ''' </summary>
    Private Sub frmCom_AltaProveedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' En Mono la caja trae un ContextMenu propio que tapa el ContextMenuStrip del diseñador
        txtCveSat.ContextMenu = Nothing
        txtcc1y.ContextMenu = Nothing
        modClaveIva = ""
        strGrupo = ""
        ' strTipo starts as a single space, not as an empty string.
        strTipo = " "
        Msg_Error()
        Asignar_Sel()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)

        Inicializa_MensajeCuenta()
        Inicializa_MensajeCuentax()
        Inicializa_MensajeCuentay()

        Carga_controles()

        Autoriza_Opciones()
        Conexion_a_Contabilidad()


        txtPrv.Enabled = True
        txtPrv.Focus()


    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The cases are positions in the Buttons collection, so adding or moving a button shifts
        ' every case. Button 2 is also disabled by txtPrv_TextChanged and re-enabled by
        ' txtRfc_KeyUp.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            ' Errors from the query dialog are swallowed without a message, unlike save and
            ' delete.
            Case 2
                Try
                    Proceso_consultarProveedores()
                Catch ex As Exception

                End Try

            ' The grid and the boxes are redrawn after the dialog closes so that they show
            ' whatever it changed in the vector.
            Case 4
                Asignar_VecSel() 'Las diez casillas pasan al vector antes de editarlo completo
                Dim frmDot_AsignarSel As New frmDot_AsignarSel
                frmDot_AsignarSel.ShowDialog()
                Exhibe_grid()
                Exhibir_VecSel()
                txtNom.Focus()

            Case 10
                Try
                    Proceso_grabar()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try

            Case 12
                Try
                    Proceso_cancelar()
                Catch ex As Exception

                End Try

            ' Deletion is refused whenever Existe_EnMov sets bolExistePrv, and that includes the
            ' case where the check itself failed.
            Case 14
                Existe_EnMov()
                If bolExistePrv Then 'no se debe borrar el proveedor
                    MessageBox.Show("No se permite la baja de este proveedor " & Chr(13) & txtPrv.Text & "  " & txtNom.Text.Trim & Chr(13) & "Ya que forma parte de un documento. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtNom.Focus()
                Else
                    Try
                        Proceso_borrar()
                        ' Proceso_cancelar runs only if Proceso_borrar returned without throwing,
                        ' so a failed delete leaves the form as it was.
                        Proceso_cancelar()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                End If


            ' Clears all three sets of four account boxes (plain, x and y), resets their three
            ' message labels and unchecks both check boxes, leaving the rest of the supplier data
            ' untouched.
            Case 18
                txtCc1.Text = ""
                txtCc2.Text = ""
                txtCc3.Text = ""
                txtCc4.Text = ""
                txtCc1x.Text = ""
                txtcc2x.Text = ""
                txtcc3x.Text = ""
                txtcc4x.Text = ""
                txtcc1y.Text = ""
                txtcc2y.Text = ""
                txtcc3y.Text = ""
                txtcc4y.Text = ""
                Inicializa_MensajeCuenta()
                Inicializa_MensajeCuentax()
                Inicializa_MensajeCuentay()

                chkDlls.Checked = False
                chkEuros.Checked = False

                txtCc1.Focus()


        End Select

    End Sub
    ''' <summary>
    ''' Reports through bolExistePrv whether any row in vwMov has aNum equal to the supplier key. It
    ''' opens and closes its own connection, so it does not depend on cnnBDOpePrv.
    ''' </summary>
    Private Sub Existe_EnMov()
        Try
            bolExistePrv = False
            cnnBDOpeMov.ConnectionString = modstrCnnBDOpe
            cnnBDOpeMov.Open()

            strMov = "SELECT * FROM vwMov WHERE aNum = " _
                          & PreparaStr(txtPrv.Text)
            cmdMov = New SqlCommand(strMov, cnnBDOpeMov)
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            darMov = cmdMov.ExecuteReader

            ' A single matching row is enough; no rows are read.
            If darMov.HasRows Then
                bolExistePrv = True
            End If
        Catch ex As Exception
            ' When the check fails it counts as found, so a database error blocks deletion instead
            ' of allowing it.
            bolExistePrv = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdMov IsNot Nothing Then cmdMov.Dispose()
            dapMov.Dispose()
            If darMov IsNot Nothing Then darMov.Close()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub

    Private Sub mncPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncPrv.Click
        Proceso_consultarProveedores()

    End Sub

    ''' <summary>
    ''' Proposes the lowest free five-digit supplier key. This method opens cnnBDOpePrv once for the
    ''' whole scan, because Existe_Prv runs its query on that connection without opening or closing
    ''' it.
    ''' </summary>
    Private Sub mnuAsgNumPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsgNumPrv.Click
        cnnBDOpePrv.ConnectionString = modstrCnnBDOpe
        cnnBDOpePrv.Open()

        For intI = 1 To 99999
            ' The counter is left-padded with zeros to five digits, for example 42 becomes
            ' "00042", to match the key format txtPrv_KeyDown produces.
            strClave = StrDup(5 - Len(intI.ToString.Trim), "0") + intI.ToString.Trim
            Existe_Prv()
            If Not bolExistePrv Then
                ' Setting the text raises txtPrv_TextChanged, which looks the key up once it
                ' reaches MaxLength.
                txtPrv.Text = strClave
                txtPrv.Focus()


                cnnBDOpePrv.Close()
                cnnBDOpePrv.Dispose()

                Exit Sub
            End If
        Next intI
        ' Reached only when every key from 00001 to 99999 already exists.
        MessageBox.Show("No hay espacio disponible", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        txtPrv.Focus()
        cnnBDOpePrv.Close()
        cnnBDOpePrv.Dispose()
    End Sub

    Private Sub mncCiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncCiu.Click
        Proceso_consultarCiudades()
    End Sub

    Private Sub mnuConPais_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPais.Click
        Dim frmDot_ConsultarPaises As New frmDot_ConsultarPaises
        frmDot_ConsultarPaises.ShowDialog()

        If modClavePais = "" Then
            txtPais.Focus()
        Else
            txtPais.Text = modClavePais
            Leer_Pais()
            txtNom.Focus()

        End If
    End Sub

    Private Sub mncAltaCiudades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncAltaCiudades.Click
        Dim frmAltaCiudades As New frmDot_AltaCiudades
        frmAltaCiudades.ShowDialog()
        txtCiu.Focus()
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Dim frmConsultaGrupos As New frmDot_ConsultaGrupos
        frmConsultaGrupos.ShowDialog()

        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            txtGpo.Focus()

        End If

    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Dim frmAltaGrupo As New frmDot_AltaGrupo
        frmAltaGrupo.ShowDialog()
        txtGpo.Focus()
    End Sub

    Private Sub mnuAltaCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaCtaContab.Click
        Dim frmAltaCtaContab As New frmDot_AltaCtaContab
        frmAltaCtaContab.ShowDialog()
        txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' A click on a non-empty view highlights the whole current row.
    ''' </summary>
    Private Sub grdSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.Click

        If davSel.Count > 0 Then
            grdSel.Select(grdSel.CurrentRowIndex)
        End If

    End Sub

    Private Sub grdSel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSel.DoubleClick
        If davSel.Count > 0 Then
            ' The aCve of the clicked row is used directly as an index into ctrlSel. The checks
            ' against 1 and intMax keep the index on the boxes 1 to intMax. A non-numeric aCve
            ' gives Val 0.
            strSel = davSel.Item(grdSel.CurrentRowIndex).Item("aCve").ToString.Trim
            If Val(strSel) >= 1 AndAlso Val(strSel) <= intMax Then
                ' A double click toggles the box: a checked box becomes unchecked and an unchecked
                ' one becomes checked.
                If ctrlSel(CInt(strSel)).Checked Then

                    ctrlSel(CInt(strSel)).Checked = False

                Else

                    ctrlSel(CInt(strSel)).Checked = True

                End If


            End If
        End If
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' The lookup runs only when the key fills the box. The key box and the query button are
        ' then locked so that the key can't change while the record is open.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            Proceso_claveProveedor()
            txtPrv.Enabled = False
            tbaPrincipal.Buttons(2).Enabled = False
            txtPrv.Focus()
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        ' Enter or Down pads a short key with leading zeros, for example "42" becomes "00042". The
        ' assignment raises TextChanged, which does the lookup. An empty box just keeps the focus.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) = 0 Then
                txtPrv.Focus()
            Else
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            End If

        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress

        ' Enter, Tab and Escape are swallowed so they add no character. Char.IsNumber also accepts
        ' Unicode digits outside 0 to 9, and control characters such as Backspace pass through.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then

        Else
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Up or Escape abandons the current supplier: this reverses txtPrv_TextChanged by clearing and
    ''' disabling the fields and then reopening the key box and the query button.
    ''' </summary>
    Private Sub txtRfc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_camposTxt()
            ActivarInactivar_controles(False)
            txtPrv.Enabled = True
            tbaPrincipal.Buttons(2).Enabled = True
            txtPrv.Focus()
        End If
    End Sub
    Private Sub txtCiu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCiu.TextChanged
        ' A three-character city code triggers the lookup at once, while Enter or Down in
        ' txtCiu_KeyDown runs the lookup for a shorter code as well.
        If Len(txtCiu.Text) = 3 Then
            Proceso_claveCiudad()
            txtCp.Focus()
        End If
    End Sub

    Private Sub txtCiu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Proceso_claveCiudad()
            txtCp.Focus()
        End If
    End Sub

    Private Sub txtPais_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPais.TextChanged
        ' A two-character country code triggers the lookup automatically, and Enter or Down runs
        ' it for any length.
        If Len(txtPais.Text) = 2 Then
            Leer_Pais()
            txtNom.Focus()
        End If
    End Sub

    Private Sub txtPais_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPais.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Leer_Pais()
            txtNom.Focus()
        End If
    End Sub

    Private Sub txtCp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCp.TextChanged
        ' Moves to the phone box once five characters are typed, and does no check of its own.
        If Len(txtCp.Text) = 5 Then
            txtTel.Focus()
        End If
    End Sub

    Private Sub txtZon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZon.TextChanged
        ' Once the zone code fills the box, Leer_Zon sets bolExisteZon. An unknown zone keeps the
        ' focus here with an error mark, and a known one clears the mark and moves on.
        If Len(txtZon.Text) = txtZon.MaxLength Then
            Leer_Zon()

            If Not bolExisteZon Then
                Beep()
                ErrorProv.SetError(txtZon, "No existe la zona")
                txtZon.Focus()
            Else
                ErrorProv.SetError(txtZon, "")
                txtGpo.Focus()
            End If
        End If

    End Sub

    Private Sub txtZon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZon.KeyDown
        ' A full three-character code moves straight on without checking bolExisteZon. A shorter
        ' one is zero-padded, for example "7" becomes "007", and the assignment raises the
        ' TextChanged check.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtZon.Text) = 3 Then
                txtGpo.Focus()
            Else
                If Len(txtZon.Text) = 0 Then
                    txtZon.Focus()
                Else
                    txtZon.Text = StrDup(3 - Len(txtZon.Text), "0") & txtZon.Text
                End If
            End If

        End If


    End Sub

    Private Sub txtZon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZon.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Up or Escape moves back to txtCur, which skips over the credit boxes.
    ''' </summary>
    Private Sub txtZon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZon.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCur.Focus()
        End If

    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        ' Unlike the zone box, the focus moves to txtCc1 even when Leer_Gpo finds no group. The
        ' error mark that Leer_Gpo sets is then the only signal.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Gpo()
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works like txtZon_KeyDown: a full code moves on, and a shorter one is padded to three
    ''' digits.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) = 3 Then
                txtCc1.Focus()
            Else
                If Len(txtGpo.Text) = 0 Then
                    txtGpo.Focus()
                Else
                    txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
                End If
            End If

        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtZon.Focus()
        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Normalizes the days to a plain integer, for example "007" becomes "7". An empty box, text
    ''' that is not a number, or a value outside the Integer range fails CInt and becomes "0".
    ''' </summary>
    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                txtDias.Text = Format(CInt(txtDias.Text), "##0").ToString
            Catch ex As Exception
                txtDias.Text = Format(0, "##0").ToString
            End Try
            txtCre.Focus()
        End If
    End Sub

    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True

        End If
    End Sub

    Private Sub txtDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCur.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Normalizes the amount to two decimals with group separators, for example "1234.5" becomes
    ''' "1,234.50" under a culture that uses those separators. Text that CDec rejects, such as
    ''' "1.2.3" or an empty box, becomes "0.00".
    ''' </summary>
    Private Sub txtCre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCre.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                txtCre.Text = Format(CDec(txtCre.Text), "#,##0.00").ToString
            Catch ex As Exception
                txtCre.Text = Format(0D, "#,##0.00").ToString
            End Try
            txtGpo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Besides digits and control keys, the period and the minus sign are let through so that
    ''' signed decimal amounts can be typed. Repeated or misplaced ones are only caught by CDec on
    ''' Enter.
    ''' </summary>
    Private Sub txtCre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCre.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True

        End If
    End Sub

    Private Sub txtCre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCre.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDias.Focus()
        End If

    End Sub

    Private Sub mnuConZon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConZon.Click
        Dim frmConsultarZonas As New frmDot_ConsultarZonas
        frmConsultarZonas.ShowDialog()

        ' Setting the zone text raises txtZon_TextChanged, which validates the chosen code if it
        ' fills the box.
        If modClaveZon = "" Then
            txtZon.Focus()
        Else
            txtZon.Text = modClaveZon
            txtGpo.Focus()
        End If
    End Sub

    Private Sub mnuAltZon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltZon.Click
        Dim frmAltaZona As New frmDot_AltaZona
        frmAltaZona.ShowDialog()
        txtZon.Focus()
    End Sub

    Private Sub cmbTipTer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipTer.SelectedIndexChanged

        ' Each list position is stored as a fixed two-character code. Any other index, such as -1
        ' when nothing is selected, leaves the earlier strTipTer unchanged.
        Select Case cmbTipTer.SelectedIndex
            Case 0
                strTipTer = "04"

            Case 1
                strTipTer = "05"

            Case 2
                strTipTer = "15"


        End Select
    End Sub

    Private Sub cmbTipOpe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipOpe.SelectedIndexChanged

        ' Same scheme as cmbTipTer: positions 0 to 2 map to fixed codes, and any other index keeps
        ' the earlier strTipOpe.
        Select Case cmbTipOpe.SelectedIndex
            Case 0
                strTipOpe = "03"

            Case 1
                strTipOpe = "06"

            Case 2
                strTipOpe = "85"

        End Select

    End Sub

    ''' <summary>
    ''' Checks whether OpePrv already holds strClave and sets bolExistePrv. It expects the caller to
    ''' have opened cnnBDOpePrv, and it leaves that connection open.
    ''' </summary>
    Private Sub Existe_Prv()
        Try
            bolExistePrv = False
            strPrv = "SELECT * FROM OpePrv " _
                          & "WHERE OpePrv_Cve = " _
                          & PreparaStr(strClave)
            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader

            If darPrv.HasRows Then
                bolExistePrv = True
            End If
        Catch ex As Exception
            ' On an error the message is shown and bolExistePrv stays False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            ' The reader must be closed before the next call, because a SqlConnection normally
            ' allows only one open reader at a time, and mnuAsgNumPrv_Click reuses the same
            ' connection on each pass through its loop.
            If darPrv IsNot Nothing Then darPrv.Close()

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the group in txtGpo on its own connection, shows its name in lblGpo and sets
    ''' bolExisteGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrCnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " _
                    & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        ' The group name is taken from the second column of the row. If reading it
                        ' fails, for example because it is null, the label is cleared and the
                        ' group counts as not found.
                        lblGpo.Text = darGpo.GetString(1).Trim
                        bolExisteGpo = True

                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()

        End Try


        ' The error mark is set after the connection is closed, so a lookup that throws also ends
        ' with the group marked as missing.
        If Not bolExisteGpo Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(6))

        Else
            ErrorProv.SetError(txtGpo, "")
        End If
    End Sub
    Private Sub Proceso_consultarProveedores()
        Dim frmConsultaProveedores As New frmDot_ConsultaProveedores
        frmConsultaProveedores.ShowDialog()

        ' An empty modClavePrv means the dialog was closed without a choice. A chosen key goes
        ' into txtPrv, where TextChanged performs the lookup.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            txtRfc.Focus()
        End If
    End Sub

    Private Sub Proceso_consultarCiudades()
        Dim frmConsultaCiudades As New frmDot_ConsultaCiudades
        frmConsultaCiudades.ShowDialog()

        If modClaveCiudad = "" Then
            txtCiu.Focus()
        Else
            ' The city code is set and then Leer_Ciudad is called directly. A three-character code
            ' also raises txtCiu_TextChanged, so Proceso_claveCiudad runs as well.
            txtCiu.Text = modClaveCiudad
            Leer_Ciudad()
            txtCp.Focus()
        End If
    End Sub

End Class
