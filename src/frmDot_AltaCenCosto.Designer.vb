<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDot_AltaCenCosto
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCec As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCec As System.Windows.Forms.MenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.cmnuCec = New System.Windows.Forms.ContextMenu()
        Me.mnuConCec = New System.Windows.Forms.MenuItem()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal: separadores en las demás posiciones, como en la alta de zonas
        '
        For intI As Integer = 0 To 12
            Dim tbb As New System.Windows.Forms.ToolBarButton()
            Select Case intI
                Case 2
                    tbb.Text = "Consultar"
                    tbb.ToolTipText = "Consultar centros de costo"
                Case 8
                    tbb.Text = "Grabar"
                    tbb.ToolTipText = "Grabar"
                Case 10
                    tbb.Text = "Cancelar"
                    tbb.ToolTipText = "Cancelar"
                Case 12
                    tbb.Text = "Borrar"
                    tbb.ToolTipText = "Borrar"
                Case Else
                    tbb.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
            End Select
            Me.tbaPrincipal.Buttons.Add(tbb)
        Next
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(494, 28)
        Me.tbaPrincipal.TabIndex = 40
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'cmnuCec
        '
        Me.cmnuCec.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCec})
        Me.mnuConCec.Index = 0
        Me.mnuConCec.Text = "&Consultar centros de costo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.Text = "Centro de costo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCve
        '
        Me.txtCve.ContextMenu = Me.cmnuCec
        Me.txtCve.Location = New System.Drawing.Point(104, 24)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(24, 20)
        Me.txtCve.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clic derecho para consultar centros de costo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.Text = "Descripción"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(104, 56)
        Me.txtDesc.MaxLength = 60
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(368, 20)
        Me.txtDesc.TabIndex = 1
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 128)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabStop = False
        '
        'frmDot_AltaCenCosto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_AltaCenCosto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Diot - Alta de Centros de Costo"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
