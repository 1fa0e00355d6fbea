''' <summary>
''' Asks for the phone's own number, which names the backup folders. The user's mobile number from
''' the registration details is offered.
''' </summary>
Public Class frmPhonePrompt
    Inherits System.Windows.Forms.Form

    Private Label1 As System.Windows.Forms.Label
    Friend TextBox1 As System.Windows.Forms.TextBox
    Private Button1 As System.Windows.Forms.Button
    Private Button2 As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.Text = "Phone number of the connected phone:"
        Me.TextBox1.Location = New System.Drawing.Point(8, 32)
        Me.TextBox1.Size = New System.Drawing.Size(280, 20)
        ' The box starts with the mobile number saved in the registration details, and the user
        ' may overwrite it.
        Me.TextBox1.Text = New SysalioRegistry().UserMobile
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(128, 64)
        Me.Button1.Text = "OK"
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(212, 64)
        Me.Button2.Text = "Cancel"
        ' Enter presses OK and Esc presses Cancel; each button closes the dialog with its own
        ' DialogResult, which the caller checks before reading the number.
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(296, 96)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBox1, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorviLio - Phone Number"
    End Sub

    ''' <summary>
    ''' Returns the box's text exactly as typed, not trimmed or checked, so an empty box gives an
    ''' empty string.
    ''' </summary>
    Public Function GetPhoneNumber() As String
        Return TextBox1.Text
    End Function

End Class
