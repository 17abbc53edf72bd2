<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDot_AltaCiudades
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtClaveCiudad As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaConsultarCiudades As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmnuConsultarCiudades As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cstrNombreEstado As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cstrNombreCiudad As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents cstrNomPais As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cstrNombrePais As ControlTextBoxString.clase_TextBoxString
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDot_AltaCiudades))
        Me.cstrNomPais = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cstrNombrePais = New ControlTextBoxString.clase_TextBoxString()
        Me.cstrNombreCiudad = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.cstrNombreEstado = New ControlTextBoxString.clase_TextBoxString()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtClaveCiudad = New System.Windows.Forms.TextBox()
        Me.cmnuConsultarCiudades = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.btbaSep1 = New System.Windows.Forms.ToolBarButton()
        Me.btbaConsultarCiudades = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.Cancelar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.Borrar = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cstrNomPais.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cstrNomPais
        '
        Me.cstrNomPais.Controls.Add(Me.Label4)
        Me.cstrNomPais.Controls.Add(Me.cstrNombrePais)
        Me.cstrNomPais.Controls.Add(Me.cstrNombreCiudad)
        Me.cstrNomPais.Controls.Add(Me.cstrNombreEstado)
        Me.cstrNomPais.Controls.Add(Me.Label3)
        Me.cstrNomPais.Controls.Add(Me.Label2)
        Me.cstrNomPais.Controls.Add(Me.Label1)
        Me.cstrNomPais.Controls.Add(Me.txtClaveCiudad)
        Me.cstrNomPais.Location = New System.Drawing.Point(8, 32)
        Me.cstrNomPais.Name = "cstrNomPais"
        Me.cstrNomPais.Size = New System.Drawing.Size(377, 144)
        Me.cstrNomPais.TabIndex = 0
        Me.cstrNomPais.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(24, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Pais"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Pais")
        '
        'cstrNombrePais
        '
        Me.cstrNombrePais.Location = New System.Drawing.Point(96, 104)
        Me.cstrNombrePais.MaxLength = 40
        Me.cstrNombrePais.Name = "cstrNombrePais"
        Me.cstrNombrePais.Size = New System.Drawing.Size(258, 20)
        Me.cstrNombrePais.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cstrNombrePais, "Pais")
        '
        'cstrNombreCiudad
        '
        Me.cstrNombreCiudad.Location = New System.Drawing.Point(96, 56)
        Me.cstrNombreCiudad.MaxLength = 40
        Me.cstrNombreCiudad.Name = "cstrNombreCiudad"
        Me.cstrNombreCiudad.Size = New System.Drawing.Size(258, 20)
        Me.cstrNombreCiudad.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cstrNombreCiudad, "Ciudad")
        '
        'cstrNombreEstado
        '
        Me.cstrNombreEstado.Location = New System.Drawing.Point(96, 80)
        Me.cstrNombreEstado.MaxLength = 40
        Me.cstrNombreEstado.Name = "cstrNombreEstado"
        Me.cstrNombreEstado.Size = New System.Drawing.Size(258, 20)
        Me.cstrNombreEstado.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cstrNombreEstado, "Estado")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(24, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Estado"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Estado")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Ciudad"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Clave"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaveCiudad
        '
        Me.txtClaveCiudad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClaveCiudad.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtClaveCiudad.ContextMenu = Me.cmnuConsultarCiudades
        Me.txtClaveCiudad.Location = New System.Drawing.Point(96, 24)
        Me.txtClaveCiudad.MaxLength = 3
        Me.txtClaveCiudad.Name = "txtClaveCiudad"
        Me.txtClaveCiudad.Size = New System.Drawing.Size(32, 20)
        Me.txtClaveCiudad.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtClaveCiudad, "Clave de la ciudad")
        '
        'cmnuConsultarCiudades
        '
        Me.cmnuConsultarCiudades.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar ciudades"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 184)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 29
        Me.PicLogo.TabStop = False
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaConsultarCiudades, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.Grabar, Me.ToolBarButton8, Me.Cancelar, Me.ToolBarButton9, Me.Borrar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(395, 28)
        Me.tbaPrincipal.TabIndex = 30
        '
        'btbaSep1
        '
        Me.btbaSep1.Name = "btbaSep1"
        Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btbaConsultarCiudades
        '
        Me.btbaConsultarCiudades.ImageIndex = 6
        Me.btbaConsultarCiudades.Name = "btbaConsultarCiudades"
        Me.btbaConsultarCiudades.ToolTipText = "Consultar ciudades"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 3
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 4
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmDot_AltaCiudades
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(395, 220)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.cstrNomPais)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_AltaCiudades"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema DIOT - Alta de ciudades"
        Me.cstrNomPais.ResumeLayout(False)
        Me.cstrNomPais.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
