''' <summary>
''' The splash window shown while the add-in loads. Connect creates it at the start of
''' OnConnection and closes it at the end; it shows only while SplashScreenEnabled is set.
''' </summary>
Public Class frmSplash
    Inherits System.Windows.Forms.Form

    Private Label1 As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Text = "LorviLio" & vbNewLine & "Loading..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorviLio"
        Me.TopMost = True
        If New SysalioRegistry().SplashScreenEnabled Then
            Me.Show()
            Me.Refresh()
        End If
    End Sub

End Class
