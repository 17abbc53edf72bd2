<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDot_AsignarCec
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents lstCec As System.Windows.Forms.CheckedListBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.lblCta = New System.Windows.Forms.Label()
        Me.lstCec = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'tbaPrincipal: separador, Aceptar, separador, Cancelar
        '
        For Each strBoton As String In New String() {"", "Aceptar", "", "Cancelar"}
            Dim tbb As New System.Windows.Forms.ToolBarButton(strBoton)
            If strBoton = "" Then tbb.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
            Me.tbaPrincipal.Buttons.Add(tbb)
        Next
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbaPrincipal.ShowToolTips = True
        '
        'lblCta
        '
        Me.lblCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCta.Location = New System.Drawing.Point(8, 36)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(376, 20)
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstCec
        '
        Me.lstCec.CheckOnClick = True
        Me.lstCec.Location = New System.Drawing.Point(8, 64)
        Me.lstCec.Name = "lstCec"
        Me.lstCec.Size = New System.Drawing.Size(376, 244)
        Me.lstCec.TabIndex = 0
        '
        'frmDot_AsignarCec
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 316)
        Me.Controls.Add(Me.lstCec)
        Me.Controls.Add(Me.lblCta)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDot_AsignarCec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Diot - Asignar Centros de Costo"
        Me.ResumeLayout(False)
    End Sub

End Class
