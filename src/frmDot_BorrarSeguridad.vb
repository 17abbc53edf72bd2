''' <summary>
''' Deletes the rows of the DotSeguridad table that fall between two chosen dates. On load it shows
''' the logo, sets up a one-step progress bar and limits both date pickers to the oldest and newest
''' dates in the table. When the user confirms the delete button, the DELETE runs through
''' Actualiza_datos. Verifica_Seguridad then checks whether any rows remain, the identity numbering
''' is restarted if the table is empty, and the action is passed to Registra_seguridad. The SQL text
''' moves between methods in shared fields (strDatos, strTabla), so each one must be set before the
''' method that executes it is called.
''' </summary>
Public Class frmDot_BorrarSeguridad
    Inherits System.Windows.Forms.Form
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpe2 As New SqlClient.SqlConnection
    Private dapSeguridad As New SqlClient.SqlDataAdapter
    Private cmdSeguridad As New SqlClient.SqlCommand
    Private darSeguridad As SqlClient.SqlDataReader
    Private cnnBDOpeFec As New SqlClient.SqlConnection
    Private cmdOpe As New SqlClient.SqlCommand
    Private strOpe As String
    Private datFecha1, datFecha2 As Date
    Private dapTabla As New SqlClient.SqlDataAdapter
    Private strTabla As String
    Private datTabla As DataTable
    Private bolExisteInfo As Boolean
    Private strFiltro, strFecha, strFecha1, strFecha2 As String
    Private strDatos As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private strSeguridad As String
    Private strLicencia As String
    Private strLicenciaSS As String
    Private bolError As Boolean
    Private bolExisteLicencia As Boolean
    Private strDir, strLic, strEmp, strCod As String
    Private strEmpresa, strCodigo As String
    Private intMax As Integer
    Private intMensaje As Integer
    Private Respuesta As Object


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' The picker limits are set by Limite_Fechas. With intMax set to 1, the single PerformStep
    ''' after a delete fills the whole bar.
    ''' </summary>
    Private Sub frmCom_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        intMax = 1
        Parametros_ProgressBar()
        lblFinProceso.Text = ""

        Limite_Fechas()
    End Sub
#End Region

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim err As Exception
        Dim intIndice As Integer

        ' The action is chosen by button position, so reordering the toolbar buttons changes which
        ' one starts the deletion.
        intIndice = tbaPrincipal.Buttons.IndexOf(e.Button)
        Select Case intIndice
            Case 1 ' Iniciar proceso de borrado

                intMensaje = 3
                Exhibe_mensaje()
                ' MessageBox returns DialogResult.Yes, whose value equals MsgBoxResult.Yes, so
                ' this late-bound comparison holds. No is the default button, so pressing Enter
                ' cancels.
                If Respuesta = MsgBoxResult.Yes Then

                    Try

                        ' SQL Server reads yyyyMMdd text the same way under any language or
                        ' date-format setting, so the comparison does not depend on the client
                        ' culture. Both bounds are inclusive, and .Date drops the time part.
                        strFecha1 = Format(Me.dtpFecha1.Value.Date, "yyyyMMdd")
                        strFecha2 = Format(Me.dtpFecha2.Value.Date, "yyyyMMdd")
                        strFecha = "DotSeguridad_Fecha >= " & PreparaStr(Me.dtpFecha1.Value.ToShortDateString()) & _
                        " AND DotSeguridad_Fecha <= " & PreparaStr(Me.dtpFecha2.Value.ToShortDateString()) & ")"


                        strSeguridad = "DELETE FROM DotSeguridad WHERE DotSeguridad_Fecha >= " & PreparaStr(strFecha1) & _
                            " AND DotSeguridad_Fecha <= " & PreparaStr(strFecha2)
                        ' The adapter's DeleteCommand is never executed. The statement that
                        ' actually runs is the copy in strDatos, which Actualiza_datos reads.
                        dapSeguridad.DeleteCommand = New SqlClient.SqlCommand(strSeguridad, cnnBDOpe)
                        strDatos = strSeguridad
                        ' Actualiza_datos passes its errors on, so a failed DELETE goes to the
                        ' Catch below and the steps after it do not run.
                        Actualiza_datos()

                        ' If the delete left the table empty, DBCC CHECKIDENT with RESEED 0
                        ' restarts the identity numbering used for new rows.
                        Verifica_Seguridad()
                        If bolExisteInfo = False Then
                            strTabla = "DBCC CHECKIDENT(DotSeguridad,RESEED,0)"
                            Inicializar_consecutivo()
                        End If

                        ' strTipo and strActividad are shared fields read by Registra_seguridad,
                        ' so they must be set before the call.
                        strTipo = "P"
                        strActividad = "Proceso automático: Fueron borrados los dias del " _
                        & Me.dtpFecha1.Value.ToShortDateString() & " al " & Me.dtpFecha2.Value.ToShortDateString()
                        Registra_seguridad()


                    Catch err
                        MessageBox.Show(err.Message.ToString(), "Status", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        dapSeguridad.Dispose()

                        Beep()
                    End Try

                    ' These lines run after the Try even when it failed, and the button is then
                    ' disabled. Another deletion needs the form to be opened again.
                    pBar1.PerformStep()
                    lblFinProceso.Text = "Fin de proceso..."

                    tbaPrincipal.Buttons(1).Enabled = False

                End If
        End Select
    End Sub

#Region "Verifica_Seguridad"
    Private Sub Verifica_Seguridad()
        Try
            ' Reset first, so a failed query leaves the result as "no rows", and the caller then
            ' reseeds.
            bolExisteInfo = False
            cnnBDOpe2.ConnectionString = modstrCnnBDDOT
            cnnBDOpe2.Open()
            strSeguridad = "SELECT * FROM DotSeguridad "
            cmdSeguridad = New SqlClient.SqlCommand(strSeguridad, cnnBDOpe2)
            ' Only HasRows is checked; no row is actually read.
            darSeguridad = cmdSeguridad.ExecuteReader()
            If darSeguridad.HasRows = True Then
                bolExisteInfo = True
            End If

        Catch err As Exception
            MessageBox.Show(err.Message.ToString())
        Finally
            cmdSeguridad.Dispose()
            If darSeguridad IsNot Nothing Then darSeguridad.Close()
            cnnBDOpe2.Close()
            cnnBDOpe2.Dispose()
        End Try


    End Sub
#End Region

#Region "Inicializar_consecutivo"
    ''' <summary>
    ''' Runs the statement held in strTabla, which the caller sets. Errors are shown here and do not
    ''' reach the caller, so the logging step in the click handler still runs.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlClient.SqlCommand(strTabla, cnnBDOpe)
            strDatos = strTabla
            Actualiza_datos()
        Catch err As Exception
            MessageBox.Show(err.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapTabla.Dispose()

        End Try
    End Sub

#End Region

#Region "Actualiza_datos"
    ''' <summary>
    ''' Executes whatever is in strDatos on a connection that is opened and closed just for this
    ''' call. There is no Catch, so a failure reaches the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrCnnBDDOT
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region

#Region "Carga_ParametrosImagenes"
    ''' <summary>
    ''' Builds the module-level image paths from modPathImag. The Load handler calls it before
    ''' building the logo.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
    End Sub
#End Region

#Region "Parámetros de exhibición de la barra de progreso"
    Private Sub Parametros_ProgressBar()
        pBar1.Visible = True
        pBar1.Minimum = 0
        pBar1.Maximum = intMax
        pBar1.Value = 0
        pBar1.Step = 1
    End Sub
#End Region

#Region "Exhibe_mensajes"
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 3
                Respuesta = MessageBox.Show("Desea borrar todos los registros?", _
                "Cuidado!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Select
    End Sub
#End Region

#Region "Buscar_Fechas"
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrCnnBDDOT

            cnnBDOpeFec.Open()

            ' leer fecha mínima
            strOpe = "SELECT MIN(DotSeguridad_Fecha) FROM DotSeguridad"
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDOpeFec)
            Try
                ' On an empty table MIN returns NULL, which cannot convert to Date. The exception
                ' is caught and today's date is used, so both pickers are limited to today.
                datFecha1 = cmdOpe.ExecuteScalar()
            Catch err As Exception
                datFecha1 = Today
            End Try

            ' leer fecha máxima
            strOpe = "SELECT MAX(DotSeguridad_Fecha) FROM DotSeguridad"
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDOpeFec)
            Try
                datFecha2 = cmdOpe.ExecuteScalar()
            Catch err As Exception
                datFecha2 = Today
            End Try


            ' Both pickers share the same range, so neither one can pick a date outside the stored
            ' data.
            dtpFecha1.MinDate = datFecha1
            dtpFecha1.MaxDate = datFecha2
            dtpFecha2.MinDate = datFecha1
            dtpFecha2.MaxDate = datFecha2

            dtpFecha1.Text = datFecha1.ToShortDateString()
            dtpFecha2.Text = datFecha2.ToShortDateString()
        Catch err As Exception
        Finally
            cmdOpe.Dispose()
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub
#End Region

#Region "PreparaStr"
    ''' <summary>
    ''' Example: " O'Neil " becomes 'O''Neil', trimmed and with the apostrophe doubled. A blank or
    ''' all-space value returns NULL without quotes, so it goes into SQL as a null literal.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Si es nulo, regresa nulo
        If strValor.Trim = "" Then
            Return ("NULL")
        End If

        ' Cambia un apóstrofe a doble apóstrofe
        strValor = Replace(strValor, "'", "''")

        ' Si tiene datos pone apóstrofe
        Return ("'" & strValor.Trim & "'")
    End Function
#End Region


End Class
