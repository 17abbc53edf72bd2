' Lets the user view and change the operating month stored in the OpePrm row keyed by strClave. On
' load the month names are filled in, then the stored month is read, padded to two digits and
' placed in nupMes, whose change handler shows its number and name. Saving writes the spinner
' value back with an UPDATE, refreshes the shared modMesOpe, derives the month name and last day
' from it, records an audit entry and closes the form. Each read or write opens and closes its own
' connection.
Partial Public Class frmDot_ManPeriodo

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Dim claExhibeLogo As New claseExhibeLogo
    
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim strPrm, strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader

    ''' <summary>
    ''' Thirteen slots so a month number 1 to 12 indexes its name directly; slot 0 stays empty.
    ''' </summary>
    Dim strMes(12) As String
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean

    Private Sub frmCom_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Months must load first, because setting nupMes.Value in Leer_Parametros fires
        ' nupMes_ValueChanged, which indexes strMes.
        Cargar_meses()
        Leer_Parametros()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only the button at index 2 acts; any other index falls through the Select.
        Dim intBoton As Integer = tbaPrincipal.Buttons.IndexOf(e.Button)
        Select Case intBoton
            Case 2
                Try
                    ' Saving runs first because it refreshes modMesOpe, which the next two calls
                    ' and the audit text read. Any exception skips the remaining steps, including
                    ' Close, so the form stays open with the message.
                    Grabar_parametros()
                    Nombre_Mes()
                    Calcular_UltDia()
                    strTipo = "M"
                    strActividad = "Modificación: a período " & modMesOpe
                    Registra_seguridad()

                    Me.Close()

                Catch err As Exception

                    MessageBox.Show(err.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

        End Select

    End Sub

    Private Sub nupMes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupMes.ValueChanged
        lblNum.Text = nupMes.Value.ToString
        ' A value outside 0 to 12 would raise an index error here.
        lblMes.Text = strMes(nupMes.Value)
    End Sub

    Private Sub Cargar_meses()
        strMes(1) = "Enero"
        strMes(2) = "Febrero"
        strMes(3) = "Marzo"
        strMes(4) = "Abril"
        strMes(5) = "Mayo"
        strMes(6) = "Junio"
        strMes(7) = "Julio"
        strMes(8) = "Agosto"
        strMes(9) = "Septiembre"
        strMes(10) = "Octubre"
        strMes(11) = "Noviembre"
        strMes(12) = "Diciembre"

    End Sub

    Private Sub Calcular_UltDia()

        ' modDia is left unchanged when modMesOpe is not 1 to 12.
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' Example: year 2024 gives 124 Mod 4 = 0, so February has 29 days, while 2023
                ' gives 3, so 28.
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select

    End Sub

    Private Sub Leer_Parametros()

        Try

            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()

            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr(strClave)
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)

            darOpe = cmdOpe.ExecuteReader

            If darOpe.HasRows Then
                If darOpe.Read = True Then

                    Try

                        ' Reads the eighth column as a string; a non-string value raises an
                        ' exception caught below.
                        modMesOpe = darOpe.GetString(7)
                        ' Left-pads to two digits, e.g. "3" becomes "03" while "11" is unchanged.
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

                        ' A value outside the control's Minimum to Maximum raises an exception
                        ' caught below, leaving bolExisteRegistro False.
                        nupMes.Value = Val(modMesOpe)

                        bolExisteRegistro = True

                    Catch err As Exception

                        MessageBox.Show(err.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try

                End If
            End If

        Catch err As Exception

            MessageBox.Show(err.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is Nothing if opening or executing failed before it was assigned.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try

    End Sub

    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1
                ModNomMes = "Enero"
            Case 2
                ModNomMes = "Febrero"
            Case 3
                ModNomMes = "Marzo"
            Case 4
                ModNomMes = "Abril"
            Case 5
                ModNomMes = "Mayo"
            Case 6
                ModNomMes = "Junio"
            Case 7
                ModNomMes = "Julio"
            Case 8
                ModNomMes = "Agosto"
            Case 9
                ModNomMes = "Septiembre"
            Case 10
                ModNomMes = "Octubre"
            Case 11
                ModNomMes = "Noviembre"
            Case 12
                ModNomMes = "Diciembre"
        End Select

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            ' With no Catch, this exception and any connection error propagate to
            ' Grabar_parametros and then to the toolbar handler; zero affected rows means the
            ' keyed row is absent.
            If cmdDatos.ExecuteNonQuery() = 0 Then Throw New Exception("No existe el registro a actualizar.")

        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_parametros()

        Try

            ' Example: month 3 and key "0001" give UPDATE OpePrm SET OpePrm_Per = '3' WHERE
            ' OpePrm_Cve = '0001'.
            strPrm = "UPDATE OpePrm SET OpePrm_Per = " & PreparaStr(nupMes.Value) & _
            " WHERE OpePrm_Cve = " & PreparaStr(strClave)

            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            Actualiza_datos()
            ' Stores the month as two digits, e.g. 3 becomes "03", matching the padded form read
            ' on load.
            modMesOpe = Format(nupMes.Value, "00")

            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            Beep()

        Finally
            dapOpe.Dispose()
        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank or whitespace-only input becomes the unquoted SQL keyword NULL.
        If strValor.Trim = "" Then Return "NULL"

        ' Doubling single quotes keeps the literal valid, e.g. O'Neil becomes 'O''Neil'; only
        ' outer spaces are trimmed afterwards.
        strValor = Replace(strValor, "'", "''") 'Debido a un problema con comillas sencillas.
        Return "'" & strValor.Trim & "'"

    End Function

End Class
