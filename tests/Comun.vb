Imports System.Reflection

''' <summary>
''' Ayudas de las pruebas: prepara las conexiones como el arranque, oprime botones de la barra,
''' cierra los mensajes (guardando su texto) y consulta la base.
''' </summary>
Public Module Comun
    Public Mensajes As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.Yes
    Private WithEvents tmrMensajes As Timer
    Private bolListo As Boolean

    Public Sub Prepara()
        If tmrMensajes Is Nothing Then
            tmrMensajes = New Timer With {.Interval = 100}
            tmrMensajes.Start()
        End If
        Mensajes.Clear()
        If bolListo AndAlso modAno = "2026" Then Exit Sub
        claseLicenciamiento.Leer_servidor()
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = Cadena_Conexion(modstrBDSEG)
        modstrBDCxp = "BDCxp"
        modstrcnnBDCxp = Cadena_Conexion(modstrBDCxp)
        modClaveUsuarioAcceso = "1"
        modNombreUsuarioAcceso = "ADMINISTRADOR"
        Dim frmAno As New frmDot_AnoOperacion
        frmAno.Show()
        frmAno.cmbAno.Text = "2026"
        frmAno.btnAceptar.PerformClick()
        Conexiones_Ano()
        Leer_Opciones()
        bolListo = True
    End Sub

    Private Sub tmrMensajes_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMensajes.Tick
        For Each frm As Form In New ArrayList(Application.OpenForms)
            If frm.GetType.Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(frm.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                frm.DialogResult = Respuesta
                frm.Close()
            End If
        Next
    End Sub

    'Oprime el botón intIndice de la barra tbaPrincipal del formulario
    Public Sub Boton(ByVal frm As Form, ByVal intIndice As Integer)
        Dim tba As ToolBar = frm.GetType.GetField("_tbaPrincipal", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
        frm.GetType.GetMethod("tbaPrincipal_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {tba, New ToolBarButtonClickEventArgs(tba.Buttons(intIndice))})
    End Sub

    'Actúa sobre el primer formulario T que se abra después (un diálogo modal detiene la prueba hasta cerrarse)
    Public Function AlAbrir(Of T As Form)(ByVal accion As Action(Of T)) As Timer
        Dim lstAbiertos As New ArrayList(Application.OpenForms)
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In New ArrayList(Application.OpenForms)
                                     If TypeOf frm Is T AndAlso frm.Visible AndAlso Not lstAbiertos.Contains(frm) Then
                                         tmr.Stop()
                                         accion(frm)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    'Oprime una tecla en el control (por omisión Enter)
    Public Sub Tecla(ByVal ctl As Control, Optional ByVal keyTecla As Keys = Keys.Enter)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {New KeyEventArgs(keyTecla)})
    End Sub

    'Clic derecho en el control, como lo entrega el sistema (WM_CONTEXTMENU); un ContextMenu propio de
    'la caja abriría en lugar de su ContextMenuStrip y detendría la prueba
    Public Sub ClicDerecho(ByVal ctl As Control)
        Assert.Null(GetType(Control).GetField("context_menu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ctl))
        Mensaje(ctl, &H7B, ctl.Handle, New IntPtr(-1))
    End Sub

    'Teclea el texto en el control, carácter por carácter (WM_CHAR)
    Public Sub Escribe(ByVal ctl As Control, ByVal strTexto As String)
        For Each chrTecla As Char In strTexto
            Mensaje(ctl, &H102, New IntPtr(AscW(chrTecla)), IntPtr.Zero)
        Next
    End Sub

    'Clic del ratón en la celda del renglón (o, sin renglón, en medio de la rejilla), como lo entrega el sistema
    Public Sub Clic(ByVal grd As DataGrid, Optional ByVal intRen As Integer = -1)
        If Not grd.Enabled Then Return 'El sistema no entrega el clic a una rejilla inhabilitada
        Dim pnt As Drawing.Point = If(intRen < 0, New Drawing.Point(grd.Width \ 2, grd.Height \ 2), grd.GetCellBounds(intRen, 0).Location + New Drawing.Size(2, 2))
        Mensaje(grd, &H201, New IntPtr(1), New IntPtr(pnt.Y << 16 Or pnt.X))
        Mensaje(grd, &H202, IntPtr.Zero, New IntPtr(pnt.Y << 16 Or pnt.X))
    End Sub

    'Oprime una tecla donde está el foco del formulario, como la entrega el ciclo de mensajes (WM_KEYDOWN)
    Public Sub Oprime(ByVal frm As Form, ByVal keyTecla As Keys)
        Dim msg As Message = Message.Create(frm.ActiveControl.Handle, &H100, New IntPtr(keyTecla), IntPtr.Zero)
        If Not frm.ActiveControl.PreProcessMessage(msg) Then Mensaje(frm.ActiveControl, &H100, New IntPtr(keyTecla), IntPtr.Zero)
    End Sub

    Private Sub Mensaje(ByVal ctl As Control, ByVal intMsg As Integer, ByVal ptrW As IntPtr, ByVal ptrL As IntPtr)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {Message.Create(ctl.Handle, intMsg, ptrW, ptrL)})
    End Sub

    'Primer valor de una consulta con parámetros @p0, @p1...
    Public Function Valor(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray objValores() As Object) As Object
        Using cnn As New SqlConnection(strCnn), cmd As New SqlCommand(strSql, cnn)
            For intI As Integer = 0 To objValores.Length - 1
                cmd.Parameters.AddWithValue("@p" & intI, objValores(intI))
            Next
            cnn.Open()
            Return cmd.ExecuteScalar
        End Using
    End Function
End Module
