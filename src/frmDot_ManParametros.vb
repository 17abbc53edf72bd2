''' <summary>
''' Keeps four tax-rate values (mIva0 to mIva3) in the CntPrm row whose key is strClave. On load the
''' form shows the client logo and calls Leer_Parametros, which reads columns 42 to 45 of that row
''' into the rate variables and the four text boxes, falling back to 16, 8, 0 and 0 when a column
''' cannot be read as Decimal. Toolbar button index 2 saves. It calls Grabar_parametros, which
''' converts the boxes, builds an UPDATE and passes it through strDatos to Actualiza_datosCnt. After
''' that it sets strTipo and strActividad, calls Registra_seguridad and closes the form. Any failure
''' on that path is shown in a message box and the row is read again. Each database routine sets the
''' shared connection's string, opens it, and closes and disposes it in its own Finally.
''' </summary>
Public Class frmDot_ManParametros
    Inherits System.Windows.Forms.Form

#Region "Inicializa Variables "
    '/*****************************************************************************************************/
    '/* Manejo de imágenes                                                                                */
    '/*****************************************************************************************************/
    Dim claExhibeLogo As New claseExhibeLogo
    '/*****************************************************************************************************/
    '/* Manejo de archivos ADO                                                                            */
    '/*****************************************************************************************************/
    Dim cnnBDDot As New SqlClient.SqlConnection
    ''' <summary>
    ''' Shared by Leer_Parametros and Actualiza_datosCnt. Each disposes it when done, which is why
    ''' each sets ConnectionString again before Open.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim dapDot As New SqlClient.SqlDataAdapter
    Dim darDot As SqlClient.SqlDataReader
    Dim cmdDot As New SqlClient.SqlCommand
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    '/*****************************************************************************************************/
    '/* Definición de Variables Generales                                                                  */
    '*****************************************************************************************************/
    Dim strPrm As String
    '/*****************************************************************************************************/
    '/* Aactualización de tablas Maestras                                                                  */
    '*****************************************************************************************************/
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    ''' <summary>
    ''' SQL text handed from Grabar_parametros to Actualiza_datos or Actualiza_datosCnt, which run
    ''' whatever it holds at call time.
    ''' </summary>
    Dim strDatos As String
    '/*****************************************************************************************************/
    '/* Declaración de variables para uso como control                                                  */
    '/*****************************************************************************************************/
    Dim ctrlVecMes(12) As CheckBox
    ''' <summary>
    ''' Key of the single CntPrm row this form reads and updates; PreparaStr turns it into '0001' in
    ''' both WHERE clauses.
    ''' </summary>
    Dim strClave As String = "0001"
    ''' <summary>
    ''' Set to True by Leer_Parametros only after all four rate columns were handled; it stays False
    ''' when the connection, query or read failed or no row matched.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim intI, intK As Integer
    '**********************************************************************
    Dim strNum As String
    Dim decTc(12) As Decimal
    Dim bolErrorNum As Boolean
#End Region

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region

#Region " Eventos del Formulario "

    ''' <summary>
    ''' The logo is fetched first, then Leer_Parametros fills the boxes; if no row matches, the
    ''' boxes keep their initial text.
    ''' </summary>
    Private Sub frmCnt_MesAud_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/*****************************************************************************************************/
        '/* Se presenta Logotipo del cliente                                                                  */
        '/*****************************************************************************************************/
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Leer_Parametros()
    End Sub

#End Region

#Region " Programas de la Aplicación "

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        '/*****************************************************************************************************/
        '/* Ejecución del botón oprimido                                                                      */
        '*****************************************************************************************************/

        Dim intIndice As Integer = tbaPrincipal.Buttons.IndexOf(e.Button)
        ' Only the button at position 2 of the Buttons collection does anything; clicks on any
        ' other button are ignored.
        Select Case intIndice
            Case 2
                '/*****************************************************************************************************/
                '/*                              Grabar captura                                                       */
                '*****************************************************************************************************/
                Try
                    ' If a box holds text that CDec cannot convert, Grabar_parametros throws
                    ' before its own Try. The Catch below then receives it, so nothing is saved or
                    ' logged, the form stays open and the rates in use are read back from the table.
                    Grabar_parametros()                                             '++Vers 002
                    ' Reached only when Grabar_parametros returned without an exception, that is
                    ' after at least one row was updated; the activity text carries only the first
                    ' two rates.
                    strTipo = "M"
                    strActividad = "Modificación parámetros. IvaInt" & Format(mIva0, "##.##") & ",  IvaFro " & Format(mIva1, "##.##")
                    Call Registra_seguridad()                                       '++Vers 002
                    Me.Close()
                Catch OBJExcepcion As Exception
                    MessageBox.Show(OBJExcepcion.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Leer_Parametros()
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Errors are shown, never thrown, so callers carry on after a failed read.
    ''' </summary>
    Private Sub Leer_Parametros()
        '/*****************************************************************************************************/
        '/* Programa que lee de la tabla de Parametros para ver si existen para leer                          */
        '*****************************************************************************************************/
        Try
            ' Reset first so a failed or empty read leaves it False, including on a second call.
            bolExisteRegistro = False
            With cnnBDCnt
                .ConnectionString = modstrcnnBDCnt
                .Open()
            End With

            ' With strClave = "0001" the clause becomes WHERE CntPrm_Cve = '0001'.
            strPrm = "SELECT * " & _
                     "FROM CntPrm " & _
                     "WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            '/*****************************************************************************************************/
            '/* Condición de Datos Encontrados o no Encontrados                                                   */
            '/*****************************************************************************************************/
            If darCnt.HasRows Then
                ' Only the first matching row is used.
                If darCnt.Read Then
                    Try
                        Try
                            ' Columns are taken by position from SELECT *, so ordinals 42 to 45
                            ' must be the columns the UPDATE in Grabar_parametros writes, in the
                            ' same order. GetDecimal throws on NULL or a non-decimal column, and
                            ' each such failure falls back to a default instead of stopping the
                            ' read.
                            mIva0 = darCnt.GetDecimal(42)
                        Catch objError As Exception
                            mIva0 = 16
                        End Try
                        ' "#0.00" always gives two decimals and at least one integer digit: 16
                        ' shows as 16.00 and 0 as 0.00, using the current culture's decimal
                        ' separator.
                        txtIva0.Text = Format(mIva0, "#0.00")

                        '+++Vers 002
                        Try
                            ' Default 8 here; columns 44 and 45 default to 0.
                            mIva1 = darCnt.GetDecimal(43)
                        Catch objError As Exception
                            mIva1 = 8
                        End Try
                        txtIva1.Text = Format(mIva1, "#0.00")

                        Try
                            mIva2 = darCnt.GetDecimal(44)
                        Catch objError As Exception
                            mIva2 = 0
                        End Try
                        txtIva2.Text = Format(mIva2, "#0.00")

                        Try
                            mIva3 = darCnt.GetDecimal(45)
                        Catch objError As Exception
                            mIva3 = 0
                        End Try
                        txtIva3.Text = Format(mIva3, "#0.00")
                        '---Vers 002
                        bolExisteRegistro = True

                    Catch objError As Exception
                        ' Catches failures after the row was read, such as in Format;
                        ' bolExisteRegistro then stays False.
                        MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

        Catch objError As Exception
            ' Catches connection, query and read errors; the boxes keep their previous text.
            MessageBox.Show(objError.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '/*                                           Cerrar conexiones.                                  */

            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is Nothing when the first call fails before ExecuteReader; on later calls
            ' it can still refer to the previous call's reader.
            If darCnt IsNot Nothing Then
                darCnt.Close()
            End If
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Runs strDatos on the Dot connection. Unlike Actualiza_datosCnt it keeps errors to itself,
    ''' showing Err.Number and Err.Description, which VB fills from the caught exception, and it
    ''' does not check how many rows changed.
    ''' </summary>
    Private Sub Actualiza_datos()
        '/*****************************************************************************************************/
        '/* Actualiza registro                                                                                */
        '*****************************************************************************************************/
        Try
            With cnnBDDot
                .ConnectionString = modstrCnnBDDOT
                .Open()
            End With

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDDot)
            cmdDatos.ExecuteNonQuery()


        Catch objError As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Runs the SQL in strDatos against the Cnt connection. Its errors are passed on to the
    ''' caller.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        '/*****************************************************************************************************/
        '/* Actualiza registro                                                                                */
        '*****************************************************************************************************/
        Try
            With cnnBDCnt
                .ConnectionString = modstrcnnBDCnt
                .Open()
            End With

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            ' ExecuteNonQuery returns the number of affected rows; 0 means no row has key '0001',
            ' and this exception reaches the toolbar handler through Grabar_parametros.
            If cmdDatos.ExecuteNonQuery() = 0 Then Throw New Exception("No existe el registro a actualizar.")


        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Has no Catch, so every failure, from CDec or from the update, propagates to the toolbar
    ''' handler.
    ''' </summary>
    Private Sub Grabar_parametros()
        '/*****************************************************************************************************/
        '/* Actualización del Archivo                                                                         */
        '/*****************************************************************************************************/
        '++Vers 002
        mIva0 = CDec(txtIva0.Text)
        ' The shared rate variables are overwritten before the database is touched, so they hold
        ' the typed values even when the update later fails.
        mIva1 = CDec(txtIva1.Text)
        mIva2 = CDec(txtIva2.Text)
        mIva3 = CDec(txtIva3.Text)

        Try
            '/*****************************************************************************************************/
            '/* Se elabora la consulta                                                                            */
            '/*****************************************************************************************************/

            strPrm = "UPDATE CntPrm " & _
                     "SET CntPrm_Iva0 = " & PreparaStr(CStr(mIva0)) & " " & _
                        ",CntPrm_Iva1 = " & PreparaStr(CStr(mIva1)) & " " & _
                        ",CntPrm_Iva2 = " & PreparaStr(CStr(mIva2)) & " " & _
                        ",CntPrm_Iva3 = " & PreparaStr(CStr(mIva3)) & " " & _
                     "WHERE CntPrm_Cve = " & PreparaStr(strClave)

            ' Each rate goes in as quoted text through PreparaStr: a box holding 8 gives CDec 8,
            ' CStr "8", and SET CntPrm_Iva1 = '8'.
            dapCnt.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            ' Actualiza_datosCnt reads its SQL from this shared field, so it must be set before
            ' the call.
            strDatos = strPrm
            ' Errors in the update are raised to the caller, which shows them; Beep and the
            ' caller's logging and Close are then skipped.
            Call Actualiza_datosCnt()           '++Vers 002
            ' Sounds only after Actualiza_datosCnt returned normally.
            Beep()
        Finally
            ' Runs whether or not the update succeeded.
            dapCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. Blank or all-space input becomes the unquoted word NULL.
    ''' Otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so " ab'c "
    ''' becomes 'ab''c'. A Nothing argument throws at Trim.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '/*****************************************************************************************************/
        '/* Programa para preparar string para grabar                                                         */
        '/*****************************************************************************************************/
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
#End Region

End Class
