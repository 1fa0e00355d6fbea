''' <summary>
''' The alert window. New(message) shows it and ChangeMessage shows the next message in the same
''' window. Closing it only hides it, so Connect can reuse it. When AlertScreenDismissEnabled is set
''' it hides itself after the time chosen on the Configurations page.
''' </summary>
Public Class frmAlert
    Inherits System.Windows.Forms.Form

    ' The Configurations page's list, in minutes; AlertScreenDismissTime is its index.
    Private ReadOnly dismissMinutes() As Integer = {1, 3, 5, 10}
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents Timer1 As System.Windows.Forms.Timer

    Public Sub New(ByVal message As String)
        MyBase.New()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(284, 60)
        Me.Button1.Location = New System.Drawing.Point(112, 72)
        Me.Button1.Text = "OK"
        Me.ClientSize = New System.Drawing.Size(300, 104)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Location = New System.Drawing.Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Right - 310, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Bottom - 140)
        Me.Text = "LorviLio"
        Me.TopMost = True
        ChangeMessage(message)
    End Sub

    Public Sub ChangeMessage(ByVal message As String)
        Dim ftReg As New SysalioRegistry
        Label1.Text = message
        Timer1.Stop()
        If ftReg.AlertScreenDismissEnabled Then
            Timer1.Interval = dismissMinutes(ftReg.AlertScreenDismissTime) * 60000
            Timer1.Start()
        End If
        Me.Show()
        Me.Refresh()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmAlert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Timer1.Stop()
            Me.Hide()
        End If
    End Sub

End Class
