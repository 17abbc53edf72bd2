''' <summary>
''' Closes itself after a timer-driven delay, on a click on its labels, pictures or group boxes, or
''' on a key press. Loading starts Timer1, and each tick adds one to intI.
''' </summary>
Public Class frmDot_Fin

    Private intI As Integer = 0


    Private Sub frmCom_Fin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intI = intI + 1
        ' intI counts ticks but is compared with the interval in milliseconds, so with Interval 50
        ' the form closes on tick 51, about 2.55 seconds.
        If intI > Timer1.Interval Then
            Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Me.Close()
    End Sub

    Private Sub PicSierra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSierra.Click
        Me.Close()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Close()
    End Sub

    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Me.Close()
    End Sub

    Private Sub GroupBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Click
        Me.Close()
    End Sub

    Private Sub GroupBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        Me.Close()
    End Sub

    Private Sub frmRfc_Fin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Me.Close()
    End Sub
End Class
