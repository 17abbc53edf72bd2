Partial Public Class frmDot_ConsultaProveedores

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    '  Instanciar variables 
    Private claExhibeLogo As New claseExhibeLogo                  ' Objeto claseExhibeLogo

    Private cnnBDOpe As New SqlClient.SqlConnection               ' Objeto de coneccion a BAsde de Datos Master
    Private cnnBDOpeCdxIns As New SqlClient.SqlConnection        ' Objeto de coneccion a BAsde de Datos Master
    Private cnnBDOpeCdx As New SqlClient.SqlConnection            ' Objeto de coneccion a BAsde de Datos Master
    Private cnnBDOpeGpo As New SqlClient.SqlConnection            ' Objeto de coneccion a BAsde de Datos Master
    Private cnnBDOpeSel As New SqlClient.SqlConnection            ' Objeto de coneccion a BAsde de Datos Master

    'Instanciar variables del objeto del grid de prv
    Private dapPrv As New SqlClient.SqlDataAdapter                ' Objeto Adaptador de datos para el manejo de Datasets
    Private dasPrv As New DataSet                                 ' Dataset que almacena registros 
    Private cmdPrv As New SqlClient.SqlCommand                    ' Objeto que recibe SQL para ser ejecutado
    Private strPrv As String                                      ' String con instruccion SQL
    Private davPrv As New DataView                                ' Objeto DataView que almacena columnas a exhibir
    Private datPrv As New DataTable                               ' Objeto data table de proveedores

    'Instanciar variables del objeto del grid de grupo
    Private dapGpo As New SqlClient.SqlDataAdapter                ' Objeto Adaptador de datos para el manejo de Datasets
    Private cmdGpo As New SqlClient.SqlCommand                    ' Objeto que recibe SQL para ser ejecutado
    Private darGpo As SqlClient.SqlDataReader                     ' Data Reader para leer grupos
    Private dasGpo As New DataSet                                 ' Dataset que almacena registros 
    Private strGpo As String                                      ' String con instruccion SQL

    'Instanciar variables del objeto del grid de selecion
    Private dapSel As New SqlClient.SqlDataAdapter                ' Objeto Adaptador de datos para el manejo de Datasets
    Private cmdSel As New SqlClient.SqlCommand                    ' Objeto que recibe SQL para ser ejecutado
    Private darSel As SqlClient.SqlDataReader                     ' Data Reader para leer selecciones
    Private dasSel As New DataSet                                 ' Dataset que almacena registros 
    Private strSel As String                                      ' String con instruccion SQL

    'Instanciar variables del objeto del grid de CdxIns
    Private dapCdxIns As New SqlClient.SqlDataAdapter             ' Objeto Adaptador de datos para el manejo de Datasets
    Private dasCdxIns As New DataSet                              ' Dataset que almacena registros 
    Private cmdCdxIns As New SqlClient.SqlCommand                 ' Objeto que recibe SQL para ser ejecutado
    Private strCdxIns As String                                   ' String con instruccion SQL
    Private davCdxIns As New DataView                             ' Objeto DataView que almacena columnas a exhibir
    Private datCdxIns As New DataTable

    Private dr1 As DataRow                                        ' Renglon de una tabla
    Private dr2 As DataRow                                        ' Renglon de una tabla
    Private bolExistePrv As Boolean                               ' Indicador de existencia de Prv
    Private BolExisteBas As Boolean                               ' Indicador de existencia de Bas
    Private bolExisteGpo As Boolean                               ' Indicador de existencia de Gpo
    Private bolExisteSel As Boolean                               ' Indicador de existencia de Sel
    Private intI As Integer                                       ' Contador
    Private intJ As Integer                                       ' Contador
    Private intReg As Integer                                     ' Número de registros por procesar
    Private strGpoDes As String                                   ' Grupo  
    Private strSelDes As String                                   ' Selección
    Private strNomImg As String                                   ' Nombre de la imagen
    Private strFiltro As String                                   ' Filtro que limita lo que se exhibe en el DataGrid
    Private strFilNombre As String                                ' Filtro para filtrar por nombre
    Private strFilTip As String                                   ' Filtro para filtrar por tipo
    Private strFilGpo As String                                   ' Filtro para filtrar por grupo
    Private strFilSel As String                                   ' Filtro para filtrar por seleccion
    Private strMsg As String                                      ' String para mensaje de bitácora
    Private fs As System.IO.FileStream                            ' Variable para archivos
    Private br As System.IO.BinaryReader                              ' Variable de búffer de lectura de archivo

    Private Sub frmCom_ConsultaProveedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exhibir Logo
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared so that closing the form without picking a supplier returns an empty key to the
        ' caller.
        modClavePrv = ""                                    ' Limpia la variable que regresa la clave del Prv

        'Inicializa los filtros
        Inicializar_filtros()                               ' Inicializa controles de filtros

        'Exhibir Prv en el grid
        Exhibe_grid()                                       ' Exhibir Prv en grid

        'Procesar grid
        Procesa_grid()                                      ' Procesar grid

        'Función para instrucciones repetitivas
        Tool_tips()                                         ' Toolltips

        modStrSort = ""                                     ' Reinicia la instrucción Order by 

        strGpoDes = ""                                      ' Limpia variable de grupo
        strSelDes = ""                                      ' Limpia variable de selección

        ' Validar unicamente exhibe 
        If modStaRep = 1 Then                               ' si el usuario es de reportes

            ' Buttons(4) is Insertar. Report users can browse and print, but cannot return a
            ' supplier through this button.
            tbaPrincipal.Buttons(4).Enabled = False         ' deshabilita el botón de Insertar

        End If                                              ' fin de la validacion de reportes

        ' Posicionamiento en control de captura
        txtNombre.Focus()                                   ' Posicionarse en nombre

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Button indexes follow the order of the designer's AddRange: 0 and 1 are separators, 2 is
        ' ExhibeTodo, 4 is Insertar and 6 is Imprimir. Adding or moving a toolbar button shifts
        ' these cases, and also the Buttons(4) and Buttons(2) lookups that disable buttons.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2                                   ' Todos los registros

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                Inicializar_filtros()
                Procesa_grid()                           ' Procesar grid

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4                                  ' Insertar registro

                Try

                    ' If Asigna_campos throws, for example when no row is current, the empty Catch
                    ' skips Me.Close, so the form stays open and modClavePrv stays empty.
                    Asigna_campos()

                    Me.Close()

                Catch exc As Exception

                End Try

            Case 6                                  ' Imprimir 

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                ' The report type and the current group and selection reach the print form only
                ' through module variables. They must be set before ShowDialog.
                If Me.chkRepCom.Checked = False Then

                    modRep = 6
                    strMsg = "Catálogo"

                Else

                    modRep = 8
                    strMsg = "Completo"

                End If

                modGpo = Me.txtGpo.Text
                ModNomGpo = strGpoDes
                modSel = Me.txtSel.Text
                modNomSel = strSelDes

                Try                                                     ' Inserta

                    ' Passes the live filtered and sorted view, so the report prints exactly the
                    ' rows shown.
                    modDataView = davPrv                                   ' Llena el dataview

                    Dim frmImpReportes As New frmDot_ImpReportes()      ' Instanciar la forma de impresión
                    frmImpReportes.ShowDialog()                         ' Abrir la forma de impresión
                    ' Llama a la rutina que inserta el registro en la bitácora de seguridad
                    strTipo = "R"
                    ' The activity is logged once the print dialog closes, whatever the user did
                    ' in it. It is not logged if opening the form throws.
                    strActividad = "Reporte: Proveedores " & strMsg
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Select

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        ' Procesa el grid
        Procesa_grid()

    End Sub

    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged

        ' The lookup runs only at exactly MaxLength (3) characters. Shorter entries wait until the
        ' user types more or presses Enter or Down, which pads them.
        If Len(txtGpo.Text) = txtGpo.MaxLength Then

            ' Lee el grupo
            Leer_Gpo()                                              ' Leer grupo

            ' Si el grupo no fue encontrado, emitir mensaje y regresar a la caja de texto de búsqueda
            If bolExisteGpo = False Then                            ' Sino existe el grupo

                Beep()                                              ' Emite pitido de advertencia
                ErrorProv.SetError(txtGpo, "No existe el grupo")    ' Exhibe mensaje de error
                txtGpo.Focus()                                      ' Posiciona en grupo

            Else                                                    ' Sino ...

                Procesa_grid()                                      ' Procesar grid

                ' Mensaje 'Existe el grupo'
                ErrorProv.SetError(txtGpo, "")                      ' Pone cadena vacía

                ' Posicionarse en el siguiente control
                txtSel.Focus()                                      ' Posiciona en selección

            End If                                                  ' Fin de la validación de grupo existente

        End If                                                      ' Fin de la verificación de longitud = del control

    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtGpo.Text) <> 0 Then

                ' Left-pads the key with zeros to three digits, so "7" becomes "007". Changing
                ' Text fires TextChanged, and the length now equals MaxLength, so the group is
                ' looked up.
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text

            End If

        End If

    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        ' Enter, Tab and Escape are swallowed so they are never inserted as characters. Digits and
        ' other control keys, such as Backspace, pass through. Every other key is rejected.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else

            e.Handled = True

        End If

    End Sub

    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged

        If Len(txtSel.Text) = txtSel.MaxLength Then

            ' Lee la selección
            Leer_Sel()                                              ' Leer selección

            ' Si la seleccion no fue encontrada, emitir mensaje y regresar a la caja de texto de búsqueda
            If bolExisteSel = False Then                            ' Sino existe la selección

                Beep()                                              ' Emite pitido de advertencia
                ErrorProv.SetError(txtSel, "No existe la selección")    ' Exhibe mensaje de error
                txtSel.Focus()                                      ' Posiciona en selección

            Else                                                    ' Sino ...

                Procesa_grid()                                      ' Procesar grid

                ' Mensaje 'Existe la seleccion'
                ErrorProv.SetError(txtSel, "")                      ' Pone cadena vacía

                ' Posicionarse en el siguiente control
                txtNombre.Focus()                                      ' Posiciona en nombre

            End If                                                  ' Fin de la validación de selección existente

        End If                                                      ' Fin de la verificación de longitud = del control

    End Sub


    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtSel.Text) <> 0 Then

                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text

            End If

        End If

    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then

            e.Handled = True

        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

        Else

            e.Handled = True

        End If

    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Procesa el grid
        Procesa_grid()

    End Sub

    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click

        modAc = 0                               ' Inicializar acción
        'Abrir la forma de consulta de selecciones
        Dim frmSel As New frmDot_ConsultaSelecciones()
        frmSel.ShowDialog()

        ' Si el registro fue cancelado por el usuario regresar el foco al objeto de selección
        If modClaveSel = "" Then

            ' Posicionarse en Selección
            txtSel.Focus()

        Else                                      ' Regreso datos

            ' Asigna la selección elegida
            txtSel.Text = modClaveSel

            ' Actualizar el grid
            Procesa_grid()


            ' Posicionarse en el nombre
            txtNombre.Focus()

        End If

    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click

        'Abrir la forma de consulta de grupos
        Dim frmGpo As New frmDot_ConsultaGrupos()
        frmGpo.ShowDialog()

        ' Si el registro fue cancelado por el usuario regresar el foco al objeto de grupo
        If modClaveGpo = "" Then

            ' Posicionarse en Grupo
            txtGpo.Focus()

        Else                                      ' Regreso datos

            ' Asigna el grupo elegido
            txtGpo.Text = modClaveGpo

            ' Actualizar el grid
            Procesa_grid()

            ' Fetches the description of the group picked in the dialog, so ModNomGpo is filled
            ' when printing.
            Leer_Grupo()

            ' Posicionarse en la selección
            txtSel.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Also handles CurrentCellChanged, so moving with the keyboard highlights the whole row just
    ''' as a click does.
    ''' </summary>
    Private Sub grdPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.Click, grdPrv.CurrentCellChanged

        If davPrv.Count = 0 Then                     ' No hay registros
        Else                                                    ' Hay registros
            Me.grdPrv.Select(Me.grdPrv.CurrentRowIndex())
        End If                                                  ' Fin de la validación de contenido

    End Sub

    Private Sub grdPrv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.DoubleClick

        If davPrv.Count = 0 Then             ' No hay registros
        Else                                               ' Hay registros
            Asigna_campos()
            Me.Close()
        End If                                             ' Verificar que haya registros

    End Sub

    ''' <summary>
    ''' Applies the filters to the view already loaded by Exhibe_grid. Exhibe_grid must run first,
    ''' as Load does.
    ''' </summary>
    Private Sub Procesa_grid()

        ' Unselects the rows while they exist: the grid keeps their numbers when its view shrinks.
        For intI = 0 To davPrv.Count - 1
            grdPrv.UnSelect(intI)
        Next
        ' Ejecuta el proceso de instrucciones dinámicas SQL
        grdPrv.DataSource = Nothing
        Ejecuta_Proceso()

        'Exhibe el grid
        grdPrv.DataSource = davPrv
        grdPrv.Enabled = davPrv.Count > 0

        ' Si hay registros, posiciona el indice del grid en el primer registro
        If davPrv.Count = 0 Then             ' No hay registros
        Else                                            ' Hay registros
            ' Highlights the first row after each refilter. The view is empty when the filter
            ' leaves no rows.
            Me.grdPrv.Select(0)                         ' Posiciona el indice del grid en cero
        End If                                          ' Verificar que haya registros

    End Sub

    Private Sub Ejecuta_Proceso()

        ' All three filter strings are built every time, but each is used only when its box is not
        ' empty. Every non-empty box counts, whatever its length or whether it was validated.
        ' Example: name "O'Brien" gives (aNom LIKE 'O''Brien*'), a prefix match in the DataView.
        Me.strFilNombre = "(aNom LIKE " & PreparaStr(EscapaLike(txtNombre.Text) & "*") & ")"
        Me.strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' The selection key is a character position inside aSel. "005" gives (SUBSTRING(aSel,5,1)
        ' = '1'), which keeps rows whose fifth character of aSel is '1'.
        strFilSel = "(SUBSTRING(aSel," & Val(Me.txtSel.Text) & ",1) = " & PreparaStr(1) & ")"

        ' Inicializar Filtro
        Me.strFiltro = ""

        ' Filtro por nombre
        If Me.txtNombre.Text <> "" Then
            Me.strFiltro = strFilNombre
        End If

        ' Filtro por grupo
        If Me.txtGpo.Text <> "" Then
            If Me.strFiltro = "" Then
                Me.strFiltro = strFilGpo
            Else
                Me.strFiltro = Me.strFiltro & " AND " & strFilGpo
            End If
        End If

        ' Filtro por seleccion
        If Val(Me.txtSel.Text) > 0 Then
            If Me.strFiltro = "" Then
                Me.strFiltro = strFilSel
            Else
                Me.strFiltro = Me.strFiltro & " AND " & strFilSel
            End If
        End If

        ' Se aplica el Filtro
        Me.davPrv.RowFilter = Me.strFiltro

        ' Almacena la condicion de filtro en la memoria general
        modStrFiltro = strFiltro

    End Sub

    Private Sub Inactivar_campos()

        ' Deshabilitar el DataGrid
        Me.grdPrv.Enabled = False

        ' Validar unicamente exhibe 
        tbaPrincipal.Buttons(2).Enabled = False               ' deshabilita el botón de Todos los registros
        ' Index-based like the Select Case in the toolbar handler; keep it in step with the
        ' designer order.
        tbaPrincipal.Buttons(4).Enabled = False               ' deshabilita el botón de Insertar

    End Sub

    Private Sub Asigna_campos()

        ' CurrentRowIndex is a position in davPrv, the filtered and sorted view the grid is bound
        ' to, not a position in the table. With no current row the index is -1 and this line
        ' throws.
        modClavePrv = davPrv(Me.grdPrv.CurrentRowIndex())("aCve").ToString.Trim

    End Sub

    Private Sub Tool_tips()

        ' Exhibe mensaje
        ToolTip1.SetToolTip(grdPrv, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Reads all of vwPrv once. Later filtering works only on this in-memory copy, so rows changed
    ''' in the database appear only when the form is opened again.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            ' Abrir la conexion 
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            cnnBDOpe.Open()
            ' Lee los Prv
            ' Establecer cadena SQL
            strPrv = "SELECT * FROM vwPrv "
            ' Abre el objeto DataAdapter
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpe)
            ' Llenar el DataSet
            dasPrv = New DataSet()
            ' The table name must stay "tblPrv" to match DataGridTableStyle1.MappingName.
            ' Otherwise the grid ignores the styled columns (aCve, aRfc, aNom...).
            dapPrv.Fill(dasPrv, "tblPrv")
            ' Obtener la referencia de la tabla en el data set
            datPrv = dasPrv.Tables("tblPrv")
            ' Validar si existe datos para iniciar el llenado del dataview
            If Not dasPrv Is Nothing Then
                ' Crear nuevo objeto DataView
                davPrv = New DataView()
                ' The grid binds to the table's DefaultView. Sorting by clicking a column and
                ' RowFilter both act on this same view, and printing also uses it.
                davPrv = dasPrv.Tables("tblPrv").DefaultView
                davPrv.AllowNew = False
                'Exhibir en el datagrid
                grdPrv.DataSource = davPrv
                ' El grid reposiciona solo en el primer registro
                If davPrv.Count > 0 Then             ' Hay registros
                    Me.grdPrv.Select(0)                             ' Posiciona el indice del grid en cero
                End If                                              ' Verificar que haya registros
            End If
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cerrar el objeto adapter
            dapPrv.Dispose()
            ' Cerrar el objeto dataset
            dasPrv.Dispose()
            ' Cerrar la conexion
            cnnBDOpe.Close()
            ' Liberar el objeto de conexion
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Leer_Gpo()

        'Leer los registros
        bolExisteGpo = False                               ' Inicializar la existencia del Gpo

        ' The connection object is disposed at the end of each call, so its ConnectionString is
        ' assigned again before every Open.
        Try
            ' Obtener una nueva conexion
            cnnBDOpeGpo.ConnectionString = modstrCnnBDOpe
            ' Abrir la conexion
            cnnBDOpeGpo.Open()
            ' Lee los datos de la Gpo
            ' Establecer cadena SQL
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            ' Definir objeto SQL 
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", ParametroStr(Me.txtGpo.Text))
            'Definir el adaptador para los datos
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            ' Obtiene los datos
            darGpo = cmdGpo.ExecuteReader()
            ' Lee los datos visuales
            If darGpo.HasRows Then                         ' Hay datos
                ' GetString(1) reads the second column as the description. If it is null or not a
                ' string, the description becomes empty but the group still counts as existing.
                Try
                    darGpo.Read()
                    strGpoDes = darGpo.GetString(1).Trim
                Catch exc As Exception
                    strGpoDes = ""
                End Try
                bolExisteGpo = True                        ' Indica que hay datos
            End If
        Catch objError As Exception
            ' On any error bolExisteGpo stays False, so the caller reports the group as missing.
            MessageBox.Show(objError.Message.ToString())
        Finally
            ' Cerrar el objeto comando
            cmdGpo.Dispose()
            ' Cerrar el objeto adapter
            dapGpo.Dispose()
            ' Cerrar el objeto reader
            If darGpo IsNot Nothing Then darGpo.Close()
            ' Cerrar la conexion
            cnnBDOpeGpo.Close()
            ' Liberar el objeto de conexion
            cnnBDOpeGpo.Dispose()
        End Try

    End Sub

    Private Sub Leer_Sel()

        'Leer los registros
        bolExisteSel = False                               ' Inicializar la existencia del Sel

        Try
            ' Obtener una nueva conexion
            cnnBDOpeSel.ConnectionString = modstrCnnBDOpe
            ' Abrir la conexion
            cnnBDOpeSel.Open()
            ' Lee los datos de la Sel
            ' Establecer cadena SQL
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            ' Definir objeto SQL 
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", ParametroStr(Me.txtSel.Text))
            'Definir el adaptador para los datos
            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            ' Obtiene los datos
            darSel = cmdSel.ExecuteReader()
            ' Lee los datos visuales
            If darSel.HasRows Then                         ' Hay datos
                ' Same rule as for groups: an unreadable description leaves strSelDes empty, but
                ' the selection is still accepted.
                Try
                    darSel.Read()
                    strSelDes = darSel.GetString(1).Trim
                Catch exc As Exception
                    strSelDes = ""
                End Try
                bolExisteSel = True                        ' Indica que hay datos
            End If
        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString())
        Finally
            ' Cerrar el objeto comando
            cmdSel.Dispose()
            ' Cerrar el objeto adapter
            dapSel.Dispose()
            ' Cerrar el objeto reader
            If darSel IsNot Nothing Then darSel.Close()
            ' Cerrar la conexion
            cnnBDOpeSel.Close()
            ' Liberar el objeto de conexion
            cnnBDOpeSel.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads vwIns into davCdxIns the same way Exhibe_grid loads suppliers, but binds no grid.
    ''' </summary>
    Private Sub Leer_CdxIns()

        Try
            ' Abrir la conexion 
            cnnBDOpeCdxIns.ConnectionString = modstrCnnBDOpe
            cnnBDOpeCdxIns.Open()
            ' Lee los CdxIns
            ' Establecer cadena SQL
            strCdxIns = "SELECT * FROM vwIns "
            ' Abre el objeto DataAdapter
            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            ' Llenar el DataSet
            dasCdxIns = New DataSet()
            dapCdxIns.Fill(dasCdxIns, "tblCdxIns")
            ' Obtener la referencia de la tabla en el data set
            datCdxIns = dasCdxIns.Tables("tblCdxIns")
            ' Validar si existe datos para iniciar el llenado del dataview
            If Not dasCdxIns Is Nothing Then
                ' Crear nuevo objeto DataView
                davCdxIns = New DataView()
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If

        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cerrar el objeto adapter
            dapCdxIns.Dispose()
            ' Cerrar el objeto dataset
            dasCdxIns.Dispose()
            ' Cerrar la conexion
            cnnBDOpeCdxIns.Close()
            ' Liberar el objeto de conexion
            cnnBDOpeCdxIns.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Open is outside the Try, so a connection failure reaches the caller. Errors inside the loop
    ''' are swallowed per row, so one bad image does not stop the others.
    ''' </summary>
    Private Sub Cargar_Imagenes()

        ' Inicializar la variable de conexión al abrir la forma
        cnnBDOpeCdx.ConnectionString = modstrCnnBDOpe
        ' Abrir la conexión de la Base de datos
        cnnBDOpeCdx.Open()

        ' Ciclo para procesar los renglones
        For intI = 0 To davCdxIns.Count - 1
            ' Carga una imagen de la tabla de imagenes
            Try

                ' The row comes from the table by position while the loop bound is the view's
                ' count. Cargar_Imagen reads strNomImg and writes into dr1, so both must be set
                ' before the call.
                dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)           ' Obtiene una fila de la tabla en memoria 
                strNomImg = dr1("aImg")                                  ' Captura el nombre de la imagen
                Cargar_Imagen()

            Catch exc As Exception
            End Try

        Next intI                                                   ' Siguiente registro

        ' Cerrar la conexión de la Base de datos
        cnnBDOpeCdx.Close()
        ' Liberar el objeto de conexion
        cnnBDOpeCdx.Dispose()

    End Sub

    Private Sub Cargar_Imagen()

        ' Carga las imágenes de interiores
        Try
            ' Abrir Archivo
            If System.IO.File.Exists("C:\SierraDocs\BitMaps\Insumos\" & strNomImg) Then
                ' When the named file is absent, a fixed default image is loaded instead, so every
                ' row gets some bytes.
                fs = New System.IO.FileStream("C:\SierraDocs\BitMaps\Insumos\" & strNomImg, System.IO.FileMode.Open) ' Abrir el archivo 
            Else
                fs = New System.IO.FileStream("C:\SierraDocs\Imag\sierra1x.png", System.IO.FileMode.Open) ' Abrir el archivo
            End If
            br = New System.IO.BinaryReader(fs)                         ' Crear objeto binario de lectura 
            ' This array is replaced by the result of ReadBytes, which holds exactly the file
            ' length: a 2,048-byte file gives 2,048 bytes. Convert.ToInt32 overflows for files
            ' larger than Int32.MaxValue, and the empty Catch then leaves aJpg unchanged.
            Dim imgFoto(fs.Length) As Byte                              ' Define una tabla en donde se va a almacenar el registro
            imgFoto = br.ReadBytes(Convert.ToInt32(fs.Length))          ' Leer el archivo y depositar en la tabla
            'buffer registro
            dr1("aJpg") = imgFoto                                       ' Almacena el binario en el buffer del DataSet
        Catch ex As Exception
        Finally
            ' Cerrar el objeto de lectura binaria
            br.Close()
            ' Cerrar el objeto de archivos
            fs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same filter expression as Ejecuta_Proceso, but applied to davCdxIns. Whichever of the two
    ''' runs last decides modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        Me.strFilNombre = "(aNom LIKE " & PreparaStr(txtNombre.Text & "*") & ")"
        Me.strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(Me.txtSel.Text) & ",1) = " & PreparaStr(1) & ")"

        ' Inicializar Filtro
        Me.strFiltro = ""

        ' Filtro por nombre
        If Me.txtNombre.Text <> "" Then
            Me.strFiltro = strFilNombre
        End If

        ' Filtro por grupo
        If Me.txtGpo.Text <> "" Then
            If Me.strFiltro = "" Then
                Me.strFiltro = strFilGpo
            Else
                Me.strFiltro = Me.strFiltro & " AND " & strFilGpo
            End If
        End If

        ' Filtro por seleccion
        If Me.txtSel.Text <> "" Then
            If Me.strFiltro = "" Then
                Me.strFiltro = strFilSel
            Else
                Me.strFiltro = Me.strFiltro & " AND " & strFilSel
            End If
        End If

        ' Se aplica el Filtro
        Me.davCdxIns.RowFilter = Me.strFiltro

        ' Almacena la condicion de filtro en la memoria general
        modStrFiltro = strFiltro

    End Sub

    ''' <summary>
    ''' Only refreshes strGpoDes, the group description passed to the report. It does not change
    ''' bolExisteGpo.
    ''' </summary>
    Private Sub Leer_Grupo()

        Try
            ' Abrir la conexion 
            cnnBDOpe.ConnectionString = modstrCnnBDOpe
            ' cnnBDOpe was disposed at the end of Exhibe_grid, so the connection string is set
            ' again here before it is reused.
            cnnBDOpe.Open()

            ' Lee los grupos
            ' Establecer cadena SQL
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            ' Definir objeto SQL 
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", ParametroStr(Me.txtGpo.Text))
            'Definir el adaptador para los datos
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpe)
            ' Obtiene los datos
            darGpo = cmdGpo.ExecuteReader()
            ' Lee los datos visuales
            If darGpo.HasRows = True AndAlso darGpo.Read = True Then         ' Hay datos
                Try
                    strGpoDes = darGpo.GetString(1).Trim
                Catch exc As Exception
                    strGpoDes = ""
                End Try
            End If

        Catch objError As Exception
            MessageBox.Show(objError.Message.ToString())
        Finally
            ' Cerrar el objeto comando
            cmdGpo.Dispose()
            ' Cerrar el objeto adapter
            dapGpo.Dispose()
            ' Cerrar el objeto reader
            If darGpo IsNot Nothing Then darGpo.Close()
            ' Cerrar la conexion
            cnnBDOpe.Close()
            ' Liberar el objeto de conexion
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_filtros()

        ' Inicializar grupo
        txtGpo.Text = ""
        ' Inicializar selección
        txtSel.Text = ""
        ' Inicializar nombre
        txtNombre.Text = ""

    End Sub

    ''' <summary>
    ''' Builds a quoted literal for DataView expressions. Quotes are doubled, and the result is
    ''' trimmed after escaping. A blank value becomes the bare word NULL, for example "(aGpo =
    ''' NULL)".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    Private Function ParametroStr(ByVal strValor As String) As Object

        ' Valor de parámetro SQL: nulo si está vacío
        If strValor.Trim = "" Then
            ParametroStr = DBNull.Value
        Else
            ParametroStr = strValor.Trim
        End If

    End Function

End Class
