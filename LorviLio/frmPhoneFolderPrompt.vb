''' <summary>
''' Lets the user choose one of the phone's SMS folders. GetFolder returns {folder id, folder name}.
''' </summary>
Public Class frmPhoneFolderPrompt
    Inherits System.Windows.Forms.Form

    Private Label1 As System.Windows.Forms.Label
    Friend ComboBox1 As System.Windows.Forms.ComboBox
    Private Button1 As System.Windows.Forms.Button
    Private Button2 As System.Windows.Forms.Button
    ' Row 0 the folder ids, row 1 their names, as SysalioNokiaSMS.FolderRetrieveAll gives them.
    Private folders(,) As String

    Public Sub New()
        MyBase.New()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.Text = "Phone folder to back up:"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(8, 32)
        Me.ComboBox1.Size = New System.Drawing.Size(280, 21)
        ' Setting DialogResult on the buttons closes the form when it is shown with ShowDialog and
        ' returns OK or Cancel, and AcceptButton and CancelButton below make Enter and Esc press
        ' them.
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(128, 64)
        Me.Button1.Text = "OK"
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(212, 64)
        Me.Button2.Text = "Cancel"
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(296, 96)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ComboBox1, Me.Button1, Me.Button2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorviLio - Phone Folder"

        ' Each column of the array is one folder, so GetUpperBound(1) is the last column; for
        ' example three folders give bounds 0 to 2 and three items, added in column order so item
        ' i is column i.
        folders = New SysalioNokiaSMS().FolderRetrieveAll()
        For i As Integer = 0 To folders.GetUpperBound(1)
            ComboBox1.Items.Add(folders(1, i))
        Next
        ' Selecting the first item means OK without a choice still gives a folder; with no folders
        ' the selection stays -1.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Reads the same column from both rows, so the id and name always belong together; for example
    ''' selection 1 gives {folders(0, 1), folders(1, 1)}.
    ''' </summary>
    Public Function GetFolder() As String()
        Return New String() {folders(0, ComboBox1.SelectedIndex), folders(1, ComboBox1.SelectedIndex)}
    End Function

End Class
