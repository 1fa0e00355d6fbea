'<CLASS NAME="ProductRegistration">
Public Class ProductRegistration
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents lblDaysLeft As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' Passed with the typed serial to CheckRegistration, so a serial is checked against the
    ''' product this dialog was opened for.
    ''' </summary>
    Private mProductCode As String

    ''' <summary>
    ''' Fills the user fields from the stored values before the form is shown, so pressing OK with
    ''' no edits writes the same values back. The days-left label is set once here and is not
    ''' refreshed while the form stays open.
    ''' </summary>
    Public Sub New(ByVal ProductCode As String)
        InitializeComponent()
        mProductCode = ProductCode
        Dim regFC As SysalioRegistry = New SysalioRegistry
        txtName.Text = regFC.UserName
        txtCompany.Text = regFC.UserCompany
        txtMobile.Text = regFC.UserMobile
        regFC = Nothing
        ' The same wording as the Options Product Registration page: an expired trial shows 0.
        Dim intDayLeft As Integer = daysLeft()
        ' Example: a trial date 35 days back gives 30 - 35 = -5, which the label shows as 0 rather
        ' than as a negative count.
        If intDayLeft < 0 Then
            lblDaysLeft.Text = "Product Registration: 0 Days Left"
        ElseIf intDayLeft = 1 Then
            lblDaysLeft.Text = "Product Registration: 1 Day Left"
        Else
            lblDaysLeft.Text = "Product Registration: " & intDayLeft & " Days Left"
        End If
    End Sub

    '<FUNCTION NAME="daysLeft">
    Private Function daysLeft() As Integer
        ' Counted as loadCustomerInfo in Options counts them: 30 days from the trial date, the
        ' elapsed days rounded by CInt.
        Dim regFC As SysalioRegistry = New SysalioRegistry
        ' CInt rounds to the nearest whole number and rounds halves to even. For example, 10.6
        ' elapsed days gives 30 - 11 = 19, while 10.5 gives 30 - 10 = 20.
        Return 30 - CInt(Now.Subtract(regFC.ProductTrialDate).TotalDays)
    End Function
    '</FUNCTION NAME="daysLeft">

    '<FUNCTION NAME="btnOK_Click">
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The user fields are required, as on the Options page; nothing is stored while one is empty.
        If Len(txtName.Text) = 0 Then
            MsgBox("User name not set!", , "LorviLio Registration")
            ' Exit Sub leaves DialogResult unset, so the dialog stays open for the user to fill
            ' the field.
            Exit Sub
        End If
        If Len(txtCompany.Text) = 0 Then
            MsgBox("User company not set!", , "LorviLio Registration")
            Exit Sub
        End If
        If Len(txtMobile.Text) = 0 Then
            MsgBox("User mobile number not set!", , "LorviLio Registration")
            Exit Sub
        End If

        ' The user fields are written before the serial is checked, so they are kept even when the
        ' serial is rejected and the dialog stays open.
        Dim regFC As SysalioRegistry = New SysalioRegistry
        regFC.UserName = txtName.Text
        regFC.UserCompany = txtCompany.Text
        regFC.UserMobile = txtMobile.Text
        ' A typed serial is checked without its dashes, as CheckCustomerInformation checks the
        ' stored one, and stored only when the licence check accepts it.
        If Len(txtSerial.Text) > 0 Then
            Dim objSysalioReg As SysalioRegistration = New SysalioRegistration
            ' Example: "AB-CD-EF" is checked as "ABCDEF", while the text stored just below keeps
            ' its dashes.
            If objSysalioReg.CheckRegistration(Join(Split(txtSerial.Text, "-"), ""), mProductCode) Then
                regFC.setProductSerial = txtSerial.Text
                Me.DialogResult = DialogResult.OK
                Exit Sub
            End If
            ' A rejected serial does not end the click; control falls through to the trial check,
            ' so the user may still go on while days remain.
            MsgBox("Invalid serial number!", , "LorviLio Registration")
        End If
        ' Without a valid serial the user goes on only while the trial lasts.
        If daysLeft() > 0 Then
            ' daysLeft is computed again at the time of the click. A result of 0 counts as
            ' expired, as does any negative one.
            Me.DialogResult = DialogResult.OK
        Else
            ' DialogResult stays unset, so the form remains open; the Cancel button, which carries
            ' DialogResult.Cancel, is the way out.
            MsgBox("Your trial period has expired! Please enter a valid serial number.", , "LorviLio Registration")
        End If
    End Sub
    '</FUNCTION NAME="btnOK_Click">

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblMobile = New System.Windows.Forms.Label
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblDaysLeft = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.txtSerial = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(16, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 16)
        Me.lblName.Text = "Name:"
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(16, 48)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(96, 16)
        Me.lblCompany.Text = "Company:"
        '
        'lblMobile
        '
        Me.lblMobile.Location = New System.Drawing.Point(16, 76)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.Size = New System.Drawing.Size(96, 16)
        Me.lblMobile.Text = "Mobile Number:"
        '
        'lblSerial
        '
        Me.lblSerial.Location = New System.Drawing.Point(16, 104)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(96, 16)
        Me.lblSerial.Text = "Serial Number:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(116, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(260, 21)
        Me.txtName.TabIndex = 0
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(116, 44)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(260, 21)
        Me.txtCompany.TabIndex = 1
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(116, 72)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(260, 21)
        Me.txtMobile.TabIndex = 2
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(116, 100)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(260, 21)
        Me.txtSerial.TabIndex = 3
        '
        'lblDaysLeft
        '
        Me.lblDaysLeft.Location = New System.Drawing.Point(16, 136)
        Me.lblDaysLeft.Name = "lblDaysLeft"
        Me.lblDaysLeft.Size = New System.Drawing.Size(360, 16)
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(220, 164)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(301, 164)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'ProductRegistration
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 200)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblName, Me.lblCompany, Me.lblMobile, Me.lblSerial, Me.txtName, Me.txtCompany, Me.txtMobile, Me.txtSerial, Me.lblDaysLeft, Me.btnOK, Me.btnCancel})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductRegistration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorviLio Product Registration"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
'</CLASS NAME="ProductRegistration">
