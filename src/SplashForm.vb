''' <summary>
''' The start-up splash: a short loading text that closes itself after two seconds.
''' </summary>
Public Class SplashForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The label fills the borderless form, so the loading text sits centred in the 240 by 80
    ''' client area.
    ''' </summary>
    Friend WithEvents LabelZr As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    Public Sub New()
        MyBase.New()
        Me.LabelZr = New System.Windows.Forms.Label
        Me.LabelZr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelZr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelZr.Text = "正在载入，请稍候……"
        Me.Controls.Add(Me.LabelZr)
        Me.BackColor = System.Drawing.Color.LightSeaGreen
        Me.ClientSize = New System.Drawing.Size(240, 80)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        ' The timer is enabled in the constructor, so the two seconds run from when the form is
        ' created, not from when it is shown.
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Timer1.Interval = 2000
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping the timer before closing means at most one Tick ever reaches Close.
        Timer1.Enabled = False
        Me.Close()
    End Sub
End Class
