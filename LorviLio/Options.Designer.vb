Partial Public Class Options
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.GPRPanel1 = New System.Windows.Forms.Panel
        Me.GCILabel8 = New System.Windows.Forms.Label
        Me.GCILabel3 = New System.Windows.Forms.Label
        Me.GCILabel4 = New System.Windows.Forms.Label
        Me.GCITextbox3 = New System.Windows.Forms.TextBox
        Me.GCITextBox2 = New System.Windows.Forms.TextBox
        Me.GCITextBox1 = New System.Windows.Forms.TextBox
        Me.GCILabel7 = New System.Windows.Forms.Label
        Me.GCILabel6 = New System.Windows.Forms.Label
        Me.GCILabel5 = New System.Windows.Forms.Label
        Me.GCILabel2 = New System.Windows.Forms.Label
        Me.GCILabel1 = New System.Windows.Forms.Label
        Me.GCPanel1 = New System.Windows.Forms.Panel
        Me.GPCheckBox4 = New System.Windows.Forms.CheckBox
        Me.GPComboBox1 = New System.Windows.Forms.ComboBox
        Me.GPCheckBox3 = New System.Windows.Forms.CheckBox
        Me.GPCheckBox2 = New System.Windows.Forms.CheckBox
        Me.GPLabel6 = New System.Windows.Forms.Label
        Me.GPLabel4 = New System.Windows.Forms.Label
        Me.GPLabel3 = New System.Windows.Forms.Label
        Me.GPLabel5 = New System.Windows.Forms.Label
        Me.GPCheckBox1 = New System.Windows.Forms.CheckBox
        Me.GPLabel1 = New System.Windows.Forms.Label
        Me.GPLabel2 = New System.Windows.Forms.Label
        Me.FMPanel1 = New System.Windows.Forms.Panel
        Me.FMComboBox1 = New System.Windows.Forms.ComboBox
        Me.FMCheckBox11 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox10 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox9 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox8 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox7 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox6 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox5 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox4 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox3 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox2 = New System.Windows.Forms.CheckBox
        Me.FMCheckBox1 = New System.Windows.Forms.CheckBox
        Me.FMLabel5 = New System.Windows.Forms.Label
        Me.FMLabel1 = New System.Windows.Forms.Label
        Me.FMLabel2 = New System.Windows.Forms.Label
        Me.FMLabel3 = New System.Windows.Forms.Label
        Me.FMLabel4 = New System.Windows.Forms.Label
        Me.FCOPanel1 = New System.Windows.Forms.Panel
        Me.FCOLabel3 = New System.Windows.Forms.Label
        Me.FCOLabel4 = New System.Windows.Forms.Label
        Me.FCOCheckBox13 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox12 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox6 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox5 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox14 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox7 = New System.Windows.Forms.CheckBox
        Me.FCOComboBox1 = New System.Windows.Forms.ComboBox
        Me.FCOCheckBox11 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox10 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox9 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox8 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox4 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox3 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox2 = New System.Windows.Forms.CheckBox
        Me.FCOCheckBox1 = New System.Windows.Forms.CheckBox
        Me.FCOLabel5 = New System.Windows.Forms.Label
        Me.FCOLabel2 = New System.Windows.Forms.Label
        Me.FCOLabel1 = New System.Windows.Forms.Label
        Me.FCAPanel1 = New System.Windows.Forms.Panel
        Me.FCLabel3 = New System.Windows.Forms.Label
        Me.FCLabel4 = New System.Windows.Forms.Label
        Me.FCComboBox1 = New System.Windows.Forms.ComboBox
        Me.FCCheckBox6 = New System.Windows.Forms.CheckBox
        Me.FCCheckBox5 = New System.Windows.Forms.CheckBox
        Me.FCCheckBox4 = New System.Windows.Forms.CheckBox
        Me.FCCheckBox3 = New System.Windows.Forms.CheckBox
        Me.FCCheckBox2 = New System.Windows.Forms.CheckBox
        Me.FCCheckBox1 = New System.Windows.Forms.CheckBox
        Me.FCLabel5 = New System.Windows.Forms.Label
        Me.FCLabel2 = New System.Windows.Forms.Label
        Me.FCLabel1 = New System.Windows.Forms.Label
        Me.FTPanel1 = New System.Windows.Forms.Panel
        Me.FTCheckBox8 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox7 = New System.Windows.Forms.CheckBox
        Me.FTLabel3 = New System.Windows.Forms.Label
        Me.FTLabel4 = New System.Windows.Forms.Label
        Me.FTComboBox1 = New System.Windows.Forms.ComboBox
        Me.FTCheckBox6 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox5 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox4 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox3 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox2 = New System.Windows.Forms.CheckBox
        Me.FTCheckBox1 = New System.Windows.Forms.CheckBox
        Me.FTLabel5 = New System.Windows.Forms.Label
        Me.FTLabel2 = New System.Windows.Forms.Label
        Me.FTLabel1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.GPPanel1 = New System.Windows.Forms.Panel
        Me.PCheckBox3 = New System.Windows.Forms.CheckBox
        Me.PCheckBox2 = New System.Windows.Forms.CheckBox
        Me.PLabel5 = New System.Windows.Forms.Label
        Me.PCheckBox1 = New System.Windows.Forms.CheckBox
        Me.PLabel3 = New System.Windows.Forms.Label
        Me.PLabel4 = New System.Windows.Forms.Label
        Me.PLabel2 = New System.Windows.Forms.Label
        Me.PLabel1 = New System.Windows.Forms.Label
        Me.FMNPanel1 = New System.Windows.Forms.Panel
        Me.FMNComboBox1 = New System.Windows.Forms.ComboBox
        Me.FMNLabel9 = New System.Windows.Forms.Label
        Me.FMNLabel8 = New System.Windows.Forms.Label
        Me.FMNLabel14 = New System.Windows.Forms.Label
        Me.FMNLabel11 = New System.Windows.Forms.Label
        Me.FMNLabel12 = New System.Windows.Forms.Label
        Me.FMNLabel13 = New System.Windows.Forms.Label
        Me.FMNLabel10 = New System.Windows.Forms.Label
        Me.FMNLabel7 = New System.Windows.Forms.Label
        Me.FMNLabel6 = New System.Windows.Forms.Label
        Me.FMNCheckBox1 = New System.Windows.Forms.CheckBox
        Me.FMNTextBox1 = New System.Windows.Forms.TextBox
        Me.FMNLabel5 = New System.Windows.Forms.Label
        Me.FMNLabel3 = New System.Windows.Forms.Label
        Me.FMNLabel4 = New System.Windows.Forms.Label
        Me.FMNLabel2 = New System.Windows.Forms.Label
        Me.FMNLabel1 = New System.Windows.Forms.Label
        Me.GPRPanel1.SuspendLayout()
        Me.GCPanel1.SuspendLayout()
        Me.FMPanel1.SuspendLayout()
        Me.FCOPanel1.SuspendLayout()
        Me.FCAPanel1.SuspendLayout()
        Me.FTPanel1.SuspendLayout()
        Me.GPPanel1.SuspendLayout()
        Me.FMNPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Category"
        '
        'TreeView1
        '
        Me.TreeView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeView1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.ItemHeight = 16
        Me.TreeView1.Location = New System.Drawing.Point(16, 24)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("General", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Product Registration"), New System.Windows.Forms.TreeNode("Configurations"), New System.Windows.Forms.TreeNode("Phone")}), New System.Windows.Forms.TreeNode("LorviLio", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Mail", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("SysalioNotification")}), New System.Windows.Forms.TreeNode("Contacts"), New System.Windows.Forms.TreeNode("Calendar"), New System.Windows.Forms.TreeNode("Tasks")})})
        Me.TreeView1.Scrollable = False
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(148, 372)
        Me.TreeView1.TabIndex = 2
        '
        'GPRPanel1
        '
        Me.GPRPanel1.Controls.Add(Me.GCILabel8)
        Me.GPRPanel1.Controls.Add(Me.GCILabel3)
        Me.GPRPanel1.Controls.Add(Me.GCILabel4)
        Me.GPRPanel1.Controls.Add(Me.GCITextbox3)
        Me.GPRPanel1.Controls.Add(Me.GCITextBox2)
        Me.GPRPanel1.Controls.Add(Me.GCITextBox1)
        Me.GPRPanel1.Controls.Add(Me.GCILabel7)
        Me.GPRPanel1.Controls.Add(Me.GCILabel6)
        Me.GPRPanel1.Controls.Add(Me.GCILabel5)
        Me.GPRPanel1.Controls.Add(Me.GCILabel2)
        Me.GPRPanel1.Controls.Add(Me.GCILabel1)
        Me.GPRPanel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPRPanel1.Location = New System.Drawing.Point(168, 0)
        Me.GPRPanel1.Name = "GPRPanel1"
        Me.GPRPanel1.Size = New System.Drawing.Size(444, 396)
        Me.GPRPanel1.TabIndex = 3
        '
        'GCILabel8
        '
        Me.GCILabel8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel8.Location = New System.Drawing.Point(32, 216)
        Me.GCILabel8.Name = "GCILabel8"
        Me.GCILabel8.Size = New System.Drawing.Size(376, 16)
        Me.GCILabel8.TabIndex = 16
        '
        'GCILabel3
        '
        Me.GCILabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GCILabel3.Location = New System.Drawing.Point(8, 28)
        Me.GCILabel3.Name = "GCILabel3"
        Me.GCILabel3.Size = New System.Drawing.Size(436, 32)
        Me.GCILabel3.TabIndex = 15
        Me.GCILabel3.Text = "Configure your particulars and registration information."
        '
        'GCILabel4
        '
        Me.GCILabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.GCILabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel4.Location = New System.Drawing.Point(8, 60)
        Me.GCILabel4.Name = "GCILabel4"
        Me.GCILabel4.Size = New System.Drawing.Size(436, 1)
        Me.GCILabel4.TabIndex = 14
        Me.GCILabel4.Text = "Label13"
        '
        'GCITextbox3
        '
        Me.GCITextbox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCITextbox3.Location = New System.Drawing.Point(112, 140)
        Me.GCITextbox3.Name = "GCITextbox3"
        Me.GCITextbox3.Size = New System.Drawing.Size(296, 21)
        Me.GCITextbox3.TabIndex = 7
        Me.GCITextbox3.Text = ""
        '
        'GCITextBox2
        '
        Me.GCITextBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCITextBox2.Location = New System.Drawing.Point(112, 112)
        Me.GCITextBox2.Name = "GCITextBox2"
        Me.GCITextBox2.Size = New System.Drawing.Size(296, 21)
        Me.GCITextBox2.TabIndex = 6
        Me.GCITextBox2.Text = ""
        '
        'GCITextBox1
        '
        Me.GCITextBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCITextBox1.Location = New System.Drawing.Point(112, 84)
        Me.GCITextBox1.Name = "GCITextBox1"
        Me.GCITextBox1.Size = New System.Drawing.Size(296, 21)
        Me.GCITextBox1.TabIndex = 5
        Me.GCITextBox1.Text = ""
        '
        'GCILabel7
        '
        Me.GCILabel7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCILabel7.Location = New System.Drawing.Point(32, 144)
        Me.GCILabel7.Name = "GCILabel7"
        Me.GCILabel7.Size = New System.Drawing.Size(76, 16)
        Me.GCILabel7.TabIndex = 4
        Me.GCILabel7.Text = "Mobile Number:"
        '
        'GCILabel6
        '
        Me.GCILabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCILabel6.Location = New System.Drawing.Point(32, 116)
        Me.GCILabel6.Name = "GCILabel6"
        Me.GCILabel6.Size = New System.Drawing.Size(52, 16)
        Me.GCILabel6.TabIndex = 3
        Me.GCILabel6.Text = "Company:"
        '
        'GCILabel5
        '
        Me.GCILabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCILabel5.Location = New System.Drawing.Point(32, 88)
        Me.GCILabel5.Name = "GCILabel5"
        Me.GCILabel5.Size = New System.Drawing.Size(36, 16)
        Me.GCILabel5.TabIndex = 2
        Me.GCILabel5.Text = "Name:"
        '
        'GCILabel2
        '
        Me.GCILabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.GCILabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel2.Location = New System.Drawing.Point(8, 24)
        Me.GCILabel2.Name = "GCILabel2"
        Me.GCILabel2.Size = New System.Drawing.Size(436, 1)
        Me.GCILabel2.TabIndex = 1
        Me.GCILabel2.Text = "Label13"
        '
        'GCILabel1
        '
        Me.GCILabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GCILabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GCILabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GCILabel1.Location = New System.Drawing.Point(8, 8)
        Me.GCILabel1.Name = "GCILabel1"
        Me.GCILabel1.Size = New System.Drawing.Size(152, 16)
        Me.GCILabel1.TabIndex = 0
        Me.GCILabel1.Text = "Product Registration"
        '
        'GCPanel1
        '
        Me.GCPanel1.Controls.Add(Me.GPCheckBox4)
        Me.GCPanel1.Controls.Add(Me.GPComboBox1)
        Me.GCPanel1.Controls.Add(Me.GPCheckBox3)
        Me.GCPanel1.Controls.Add(Me.GPCheckBox2)
        Me.GCPanel1.Controls.Add(Me.GPLabel6)
        Me.GCPanel1.Controls.Add(Me.GPLabel4)
        Me.GCPanel1.Controls.Add(Me.GPLabel3)
        Me.GCPanel1.Controls.Add(Me.GPLabel5)
        Me.GCPanel1.Controls.Add(Me.GPCheckBox1)
        Me.GCPanel1.Controls.Add(Me.GPLabel1)
        Me.GCPanel1.Controls.Add(Me.GPLabel2)
        Me.GCPanel1.Location = New System.Drawing.Point(168, 0)
        Me.GCPanel1.Name = "GCPanel1"
        Me.GCPanel1.Size = New System.Drawing.Size(444, 396)
        Me.GCPanel1.TabIndex = 5
        '
        'GPCheckBox4
        '
        Me.GPCheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPCheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPCheckBox4.Location = New System.Drawing.Point(120, 112)
        Me.GPCheckBox4.Name = "GPCheckBox4"
        Me.GPCheckBox4.Size = New System.Drawing.Size(292, 16)
        Me.GPCheckBox4.TabIndex = 42
        Me.GPCheckBox4.Text = "Allow Outlook to be &minimized to tray (Outlook XP only)"
        '
        'GPComboBox1
        '
        Me.GPComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GPComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPComboBox1.Items.AddRange(New Object() {"1 min", "3 min", "5 min", "10 min"})
        Me.GPComboBox1.Location = New System.Drawing.Point(296, 176)
        Me.GPComboBox1.Name = "GPComboBox1"
        Me.GPComboBox1.Size = New System.Drawing.Size(112, 21)
        Me.GPComboBox1.TabIndex = 41
        '
        'GPCheckBox3
        '
        Me.GPCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPCheckBox3.Location = New System.Drawing.Point(120, 180)
        Me.GPCheckBox3.Name = "GPCheckBox3"
        Me.GPCheckBox3.Size = New System.Drawing.Size(240, 16)
        Me.GPCheckBox3.TabIndex = 40
        Me.GPCheckBox3.Text = "Automatically &dismiss alert after"
        '
        'GPCheckBox2
        '
        Me.GPCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPCheckBox2.Location = New System.Drawing.Point(120, 152)
        Me.GPCheckBox2.Name = "GPCheckBox2"
        Me.GPCheckBox2.Size = New System.Drawing.Size(240, 16)
        Me.GPCheckBox2.TabIndex = 39
        Me.GPCheckBox2.Text = "&Popup alert screen during LorviLio alerts"
        '
        'GPLabel6
        '
        Me.GPLabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPLabel6.Location = New System.Drawing.Point(32, 152)
        Me.GPLabel6.Name = "GPLabel6"
        Me.GPLabel6.Size = New System.Drawing.Size(84, 16)
        Me.GPLabel6.TabIndex = 38
        Me.GPLabel6.Text = "Alert Options:"
        '
        'GPLabel4
        '
        Me.GPLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.GPLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel4.Location = New System.Drawing.Point(8, 60)
        Me.GPLabel4.Name = "GPLabel4"
        Me.GPLabel4.Size = New System.Drawing.Size(436, 1)
        Me.GPLabel4.TabIndex = 37
        Me.GPLabel4.Text = "Label15"
        '
        'GPLabel3
        '
        Me.GPLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GPLabel3.Location = New System.Drawing.Point(8, 28)
        Me.GPLabel3.Name = "GPLabel3"
        Me.GPLabel3.Size = New System.Drawing.Size(436, 32)
        Me.GPLabel3.TabIndex = 36
        Me.GPLabel3.Text = "Configure the way LorviLio works."
        '
        'GPLabel5
        '
        Me.GPLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPLabel5.Location = New System.Drawing.Point(32, 88)
        Me.GPLabel5.Name = "GPLabel5"
        Me.GPLabel5.Size = New System.Drawing.Size(84, 16)
        Me.GPLabel5.TabIndex = 35
        Me.GPLabel5.Text = "General Options:"
        '
        'GPCheckBox1
        '
        Me.GPCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPCheckBox1.Location = New System.Drawing.Point(120, 88)
        Me.GPCheckBox1.Name = "GPCheckBox1"
        Me.GPCheckBox1.Size = New System.Drawing.Size(288, 16)
        Me.GPCheckBox1.TabIndex = 31
        Me.GPCheckBox1.Text = "Show &splash screen on startup"
        '
        'GPLabel1
        '
        Me.GPLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GPLabel1.Location = New System.Drawing.Point(8, 8)
        Me.GPLabel1.Name = "GPLabel1"
        Me.GPLabel1.Size = New System.Drawing.Size(152, 16)
        Me.GPLabel1.TabIndex = 1
        Me.GPLabel1.Text = "General Configurations"
        '
        'GPLabel2
        '
        Me.GPLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.GPLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GPLabel2.Location = New System.Drawing.Point(8, 24)
        Me.GPLabel2.Name = "GPLabel2"
        Me.GPLabel2.Size = New System.Drawing.Size(436, 1)
        Me.GPLabel2.TabIndex = 17
        Me.GPLabel2.Text = "Label15"
        '
        'FMPanel1
        '
        Me.FMPanel1.Controls.Add(Me.FMComboBox1)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox11)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox10)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox9)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox8)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox7)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox6)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox5)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox4)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox3)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox2)
        Me.FMPanel1.Controls.Add(Me.FMCheckBox1)
        Me.FMPanel1.Controls.Add(Me.FMLabel5)
        Me.FMPanel1.Controls.Add(Me.FMLabel1)
        Me.FMPanel1.Controls.Add(Me.FMLabel2)
        Me.FMPanel1.Controls.Add(Me.FMLabel3)
        Me.FMPanel1.Controls.Add(Me.FMLabel4)
        Me.FMPanel1.Location = New System.Drawing.Point(168, 0)
        Me.FMPanel1.Name = "FMPanel1"
        Me.FMPanel1.Size = New System.Drawing.Size(444, 396)
        Me.FMPanel1.TabIndex = 7
        '
        'FMComboBox1
        '
        Me.FMComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FMComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMComboBox1.Items.AddRange(New Object() {"Show only mail body", "Show mail body and subject", "Show mail body, subject and recipients", "Show all fields", "Custom"})
        Me.FMComboBox1.Location = New System.Drawing.Point(96, 84)
        Me.FMComboBox1.Name = "FMComboBox1"
        Me.FMComboBox1.Size = New System.Drawing.Size(316, 21)
        Me.FMComboBox1.TabIndex = 88
        '
        'FMCheckBox11
        '
        Me.FMCheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox11.Location = New System.Drawing.Point(240, 212)
        Me.FMCheckBox11.Name = "FMCheckBox11"
        Me.FMCheckBox11.Size = New System.Drawing.Size(172, 16)
        Me.FMCheckBox11.TabIndex = 99
        Me.FMCheckBox11.Text = "Show &To"
        '
        'FMCheckBox10
        '
        Me.FMCheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox10.Location = New System.Drawing.Point(240, 188)
        Me.FMCheckBox10.Name = "FMCheckBox10"
        Me.FMCheckBox10.Size = New System.Drawing.Size(172, 16)
        Me.FMCheckBox10.TabIndex = 98
        Me.FMCheckBox10.Text = "Show &Subject"
        '
        'FMCheckBox9
        '
        Me.FMCheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox9.Location = New System.Drawing.Point(240, 164)
        Me.FMCheckBox9.Name = "FMCheckBox9"
        Me.FMCheckBox9.Size = New System.Drawing.Size(172, 16)
        Me.FMCheckBox9.TabIndex = 97
        Me.FMCheckBox9.Text = "Show &Read Receipt Requested"
        '
        'FMCheckBox8
        '
        Me.FMCheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox8.Location = New System.Drawing.Point(240, 140)
        Me.FMCheckBox8.Name = "FMCheckBox8"
        Me.FMCheckBox8.Size = New System.Drawing.Size(172, 16)
        Me.FMCheckBox8.TabIndex = 96
        Me.FMCheckBox8.Text = "Show &Importance"
        '
        'FMCheckBox7
        '
        Me.FMCheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox7.Location = New System.Drawing.Point(240, 116)
        Me.FMCheckBox7.Name = "FMCheckBox7"
        Me.FMCheckBox7.Size = New System.Drawing.Size(172, 16)
        Me.FMCheckBox7.TabIndex = 95
        Me.FMCheckBox7.Text = "Show &From"
        '
        'FMCheckBox6
        '
        Me.FMCheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox6.Location = New System.Drawing.Point(96, 236)
        Me.FMCheckBox6.Name = "FMCheckBox6"
        Me.FMCheckBox6.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox6.TabIndex = 94
        Me.FMCheckBox6.Text = "Show F&lag Status"
        '
        'FMCheckBox5
        '
        Me.FMCheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox5.Location = New System.Drawing.Point(96, 212)
        Me.FMCheckBox5.Name = "FMCheckBox5"
        Me.FMCheckBox5.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox5.TabIndex = 93
        Me.FMCheckBox5.Text = "Show &Date Received"
        '
        'FMCheckBox4
        '
        Me.FMCheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox4.Location = New System.Drawing.Point(96, 188)
        Me.FMCheckBox4.Name = "FMCheckBox4"
        Me.FMCheckBox4.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox4.TabIndex = 92
        Me.FMCheckBox4.Text = "Show &CC"
        '
        'FMCheckBox3
        '
        Me.FMCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox3.Location = New System.Drawing.Point(96, 164)
        Me.FMCheckBox3.Name = "FMCheckBox3"
        Me.FMCheckBox3.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox3.TabIndex = 91
        Me.FMCheckBox3.Text = "Show &Body"
        '
        'FMCheckBox2
        '
        Me.FMCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox2.Location = New System.Drawing.Point(96, 140)
        Me.FMCheckBox2.Name = "FMCheckBox2"
        Me.FMCheckBox2.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox2.TabIndex = 90
        Me.FMCheckBox2.Text = "Sho&w BCC"
        '
        'FMCheckBox1
        '
        Me.FMCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMCheckBox1.Location = New System.Drawing.Point(96, 116)
        Me.FMCheckBox1.Name = "FMCheckBox1"
        Me.FMCheckBox1.Size = New System.Drawing.Size(124, 16)
        Me.FMCheckBox1.TabIndex = 89
        Me.FMCheckBox1.Text = "S&how Attachments"
        '
        'FMLabel5
        '
        Me.FMLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMLabel5.Location = New System.Drawing.Point(32, 88)
        Me.FMLabel5.Name = "FMLabel5"
        Me.FMLabel5.Size = New System.Drawing.Size(64, 16)
        Me.FMLabel5.TabIndex = 76
        Me.FMLabel5.Text = "Conversion:"
        '
        'FMLabel1
        '
        Me.FMLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FMLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMLabel1.Location = New System.Drawing.Point(8, 8)
        Me.FMLabel1.Name = "FMLabel1"
        Me.FMLabel1.Size = New System.Drawing.Size(152, 16)
        Me.FMLabel1.TabIndex = 3
        Me.FMLabel1.Text = "Mail Preferences"
        '
        'FMLabel2
        '
        Me.FMLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.FMLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMLabel2.Location = New System.Drawing.Point(8, 24)
        Me.FMLabel2.Name = "FMLabel2"
        Me.FMLabel2.Size = New System.Drawing.Size(436, 1)
        Me.FMLabel2.TabIndex = 17
        Me.FMLabel2.Text = "Label17"
        '
        'FMLabel3
        '
        Me.FMLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FMLabel3.Location = New System.Drawing.Point(8, 28)
        Me.FMLabel3.Name = "FMLabel3"
        Me.FMLabel3.Size = New System.Drawing.Size(436, 32)
        Me.FMLabel3.TabIndex = 66
        Me.FMLabel3.Text = "Configure how LorviLio converts your emails to SMS."
        '
        'FMLabel4
        '
        Me.FMLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.FMLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMLabel4.Location = New System.Drawing.Point(8, 60)
        Me.FMLabel4.Name = "FMLabel4"
        Me.FMLabel4.Size = New System.Drawing.Size(436, 1)
        Me.FMLabel4.TabIndex = 65
        Me.FMLabel4.Text = "Label13"
        '
        'FCOPanel1
        '
        Me.FCOPanel1.Controls.Add(Me.FCOLabel3)
        Me.FCOPanel1.Controls.Add(Me.FCOLabel4)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox13)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox12)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox6)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox5)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox14)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox7)
        Me.FCOPanel1.Controls.Add(Me.FCOComboBox1)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox11)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox10)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox9)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox8)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox4)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox3)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox2)
        Me.FCOPanel1.Controls.Add(Me.FCOCheckBox1)
        Me.FCOPanel1.Controls.Add(Me.FCOLabel5)
        Me.FCOPanel1.Controls.Add(Me.FCOLabel2)
        Me.FCOPanel1.Controls.Add(Me.FCOLabel1)
        Me.FCOPanel1.Location = New System.Drawing.Point(168, 0)
        Me.FCOPanel1.Name = "FCOPanel1"
        Me.FCOPanel1.Size = New System.Drawing.Size(444, 396)
        Me.FCOPanel1.TabIndex = 8
        '
        'FCOLabel3
        '
        Me.FCOLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FCOLabel3.Location = New System.Drawing.Point(8, 28)
        Me.FCOLabel3.Name = "FCOLabel3"
        Me.FCOLabel3.Size = New System.Drawing.Size(436, 32)
        Me.FCOLabel3.TabIndex = 120
        Me.FCOLabel3.Text = "Configure how LorviLio converts your contacts to SMS."
        '
        'FCOLabel4
        '
        Me.FCOLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.FCOLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOLabel4.Location = New System.Drawing.Point(8, 60)
        Me.FCOLabel4.Name = "FCOLabel4"
        Me.FCOLabel4.Size = New System.Drawing.Size(436, 1)
        Me.FCOLabel4.TabIndex = 119
        Me.FCOLabel4.Text = "Label13"
        '
        'FCOCheckBox13
        '
        Me.FCOCheckBox13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox13.Location = New System.Drawing.Point(268, 236)
        Me.FCOCheckBox13.Name = "FCOCheckBox13"
        Me.FCOCheckBox13.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox13.TabIndex = 125
        Me.FCOCheckBox13.Text = "Show Pa&ger"
        '
        'FCOCheckBox12
        '
        Me.FCOCheckBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox12.Location = New System.Drawing.Point(268, 212)
        Me.FCOCheckBox12.Name = "FCOCheckBox12"
        Me.FCOCheckBox12.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox12.TabIndex = 124
        Me.FCOCheckBox12.Text = "Show Mobi&le"
        '
        'FCOCheckBox6
        '
        Me.FCOCheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox6.Location = New System.Drawing.Point(96, 236)
        Me.FCOCheckBox6.Name = "FCOCheckBox6"
        Me.FCOCheckBox6.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox6.TabIndex = 118
        Me.FCOCheckBox6.Text = "Show B&usiness Phone"
        '
        'FCOCheckBox5
        '
        Me.FCOCheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox5.Location = New System.Drawing.Point(96, 212)
        Me.FCOCheckBox5.Name = "FCOCheckBox5"
        Me.FCOCheckBox5.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox5.TabIndex = 117
        Me.FCOCheckBox5.Text = "Show Business &Homepage"
        '
        'FCOCheckBox14
        '
        Me.FCOCheckBox14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox14.Location = New System.Drawing.Point(268, 260)
        Me.FCOCheckBox14.Name = "FCOCheckBox14"
        Me.FCOCheckBox14.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox14.TabIndex = 126
        Me.FCOCheckBox14.Text = "Show Pe&rsonal Homepage"
        '
        'FCOCheckBox7
        '
        Me.FCOCheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox7.Location = New System.Drawing.Point(96, 260)
        Me.FCOCheckBox7.Name = "FCOCheckBox7"
        Me.FCOCheckBox7.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox7.TabIndex = 119
        Me.FCOCheckBox7.Text = "Show &Email Address"
        '
        'FCOComboBox1
        '
        Me.FCOComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FCOComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOComboBox1.Items.AddRange(New Object() {"Show default fields", "Show default and business fields", "Show default and home fields", "Show all fields", "Custom"})
        Me.FCOComboBox1.Location = New System.Drawing.Point(96, 84)
        Me.FCOComboBox1.Name = "FCOComboBox1"
        Me.FCOComboBox1.Size = New System.Drawing.Size(316, 21)
        Me.FCOComboBox1.TabIndex = 112
        '
        'FCOCheckBox11
        '
        Me.FCOCheckBox11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox11.Location = New System.Drawing.Point(268, 188)
        Me.FCOCheckBox11.Name = "FCOCheckBox11"
        Me.FCOCheckBox11.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox11.TabIndex = 123
        Me.FCOCheckBox11.Text = "Show Home &Phone"
        '
        'FCOCheckBox10
        '
        Me.FCOCheckBox10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox10.Location = New System.Drawing.Point(268, 164)
        Me.FCOCheckBox10.Name = "FCOCheckBox10"
        Me.FCOCheckBox10.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox10.TabIndex = 122
        Me.FCOCheckBox10.Text = "Show Home Fa&x"
        '
        'FCOCheckBox9
        '
        Me.FCOCheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox9.Location = New System.Drawing.Point(268, 140)
        Me.FCOCheckBox9.Name = "FCOCheckBox9"
        Me.FCOCheckBox9.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox9.TabIndex = 121
        Me.FCOCheckBox9.Text = "Show Ho&me Address"
        '
        'FCOCheckBox8
        '
        Me.FCOCheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox8.Location = New System.Drawing.Point(268, 116)
        Me.FCOCheckBox8.Name = "FCOCheckBox8"
        Me.FCOCheckBox8.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox8.TabIndex = 120
        Me.FCOCheckBox8.Text = "Show Full &Name"
        '
        'FCOCheckBox4
        '
        Me.FCOCheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox4.Location = New System.Drawing.Point(96, 188)
        Me.FCOCheckBox4.Name = "FCOCheckBox4"
        Me.FCOCheckBox4.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox4.TabIndex = 116
        Me.FCOCheckBox4.Text = "Show Business &Fax"
        '
        'FCOCheckBox3
        '
        Me.FCOCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox3.Location = New System.Drawing.Point(96, 164)
        Me.FCOCheckBox3.Name = "FCOCheckBox3"
        Me.FCOCheckBox3.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox3.TabIndex = 115
        Me.FCOCheckBox3.Text = "Show Business A&ddress"
        '
        'FCOCheckBox2
        '
        Me.FCOCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox2.Location = New System.Drawing.Point(96, 140)
        Me.FCOCheckBox2.Name = "FCOCheckBox2"
        Me.FCOCheckBox2.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox2.TabIndex = 114
        Me.FCOCheckBox2.Text = "Show &Birthday"
        '
        'FCOCheckBox1
        '
        Me.FCOCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOCheckBox1.Location = New System.Drawing.Point(96, 116)
        Me.FCOCheckBox1.Name = "FCOCheckBox1"
        Me.FCOCheckBox1.Size = New System.Drawing.Size(144, 16)
        Me.FCOCheckBox1.TabIndex = 113
        Me.FCOCheckBox1.Text = "Show Anni&versary"
        '
        'FCOLabel5
        '
        Me.FCOLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOLabel5.Location = New System.Drawing.Point(32, 88)
        Me.FCOLabel5.Name = "FCOLabel5"
        Me.FCOLabel5.Size = New System.Drawing.Size(64, 16)
        Me.FCOLabel5.TabIndex = 103
        Me.FCOLabel5.Text = "Conversion:"
        '
        'FCOLabel2
        '
        Me.FCOLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.FCOLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOLabel2.Location = New System.Drawing.Point(8, 24)
        Me.FCOLabel2.Name = "FCOLabel2"
        Me.FCOLabel2.Size = New System.Drawing.Size(436, 1)
        Me.FCOLabel2.TabIndex = 4
        Me.FCOLabel2.Text = "Label18"
        '
        'FCOLabel1
        '
        Me.FCOLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCOLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FCOLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCOLabel1.Location = New System.Drawing.Point(8, 8)
        Me.FCOLabel1.Name = "FCOLabel1"
        Me.FCOLabel1.Size = New System.Drawing.Size(152, 16)
        Me.FCOLabel1.TabIndex = 3
        Me.FCOLabel1.Text = "Contacts Preferences"
        '
        'FCAPanel1
        '
        Me.FCAPanel1.Controls.Add(Me.FCLabel3)
        Me.FCAPanel1.Controls.Add(Me.FCLabel4)
        Me.FCAPanel1.Controls.Add(Me.FCComboBox1)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox6)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox5)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox4)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox3)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox2)
        Me.FCAPanel1.Controls.Add(Me.FCCheckBox1)
        Me.FCAPanel1.Controls.Add(Me.FCLabel5)
        Me.FCAPanel1.Controls.Add(Me.FCLabel2)
        Me.FCAPanel1.Controls.Add(Me.FCLabel1)
        Me.FCAPanel1.Location = New System.Drawing.Point(168, 0)
        Me.FCAPanel1.Name = "FCAPanel1"
        Me.FCAPanel1.Size = New System.Drawing.Size(444, 396)
        Me.FCAPanel1.TabIndex = 9
        '
        'FCLabel3
        '
        Me.FCLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FCLabel3.Location = New System.Drawing.Point(8, 28)
        Me.FCLabel3.Name = "FCLabel3"
        Me.FCLabel3.Size = New System.Drawing.Size(436, 32)
        Me.FCLabel3.TabIndex = 72
        Me.FCLabel3.Text = "Configure how LorviLio converts your calendar items to SMS."
        '
        'FCLabel4
        '
        Me.FCLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.FCLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCLabel4.Location = New System.Drawing.Point(8, 60)
        Me.FCLabel4.Name = "FCLabel4"
        Me.FCLabel4.Size = New System.Drawing.Size(436, 1)
        Me.FCLabel4.TabIndex = 71
        Me.FCLabel4.Text = "Label13"
        '
        'FCComboBox1
        '
        Me.FCComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FCComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCComboBox1.Items.AddRange(New Object() {"Show default fields", "Show all fields", "Custom"})
        Me.FCComboBox1.Location = New System.Drawing.Point(96, 84)
        Me.FCComboBox1.Name = "FCComboBox1"
        Me.FCComboBox1.Size = New System.Drawing.Size(316, 21)
        Me.FCComboBox1.TabIndex = 70
        '
        'FCCheckBox6
        '
        Me.FCCheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox6.Location = New System.Drawing.Point(268, 164)
        Me.FCCheckBox6.Name = "FCCheckBox6"
        Me.FCCheckBox6.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox6.TabIndex = 76
        Me.FCCheckBox6.Text = "Show &Subject"
        '
        'FCCheckBox5
        '
        Me.FCCheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox5.Location = New System.Drawing.Point(268, 140)
        Me.FCCheckBox5.Name = "FCCheckBox5"
        Me.FCCheckBox5.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox5.TabIndex = 75
        Me.FCCheckBox5.Text = "Show Start &Time"
        '
        'FCCheckBox4
        '
        Me.FCCheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox4.Location = New System.Drawing.Point(268, 116)
        Me.FCCheckBox4.Name = "FCCheckBox4"
        Me.FCCheckBox4.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox4.TabIndex = 74
        Me.FCCheckBox4.Text = "Show &Location"
        '
        'FCCheckBox3
        '
        Me.FCCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox3.Location = New System.Drawing.Point(96, 164)
        Me.FCCheckBox3.Name = "FCCheckBox3"
        Me.FCCheckBox3.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox3.TabIndex = 73
        Me.FCCheckBox3.Text = "Show &Importance"
        '
        'FCCheckBox2
        '
        Me.FCCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox2.Location = New System.Drawing.Point(96, 140)
        Me.FCCheckBox2.Name = "FCCheckBox2"
        Me.FCCheckBox2.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox2.TabIndex = 72
        Me.FCCheckBox2.Text = "Show &End Time"
        '
        'FCCheckBox1
        '
        Me.FCCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCCheckBox1.Location = New System.Drawing.Point(96, 116)
        Me.FCCheckBox1.Name = "FCCheckBox1"
        Me.FCCheckBox1.Size = New System.Drawing.Size(144, 16)
        Me.FCCheckBox1.TabIndex = 71
        Me.FCCheckBox1.Text = "Show &Body"
        '
        'FCLabel5
        '
        Me.FCLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCLabel5.Location = New System.Drawing.Point(32, 88)
        Me.FCLabel5.Name = "FCLabel5"
        Me.FCLabel5.Size = New System.Drawing.Size(64, 16)
        Me.FCLabel5.TabIndex = 63
        Me.FCLabel5.Text = "Conversion:"
        '
        'FCLabel2
        '
        Me.FCLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.FCLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCLabel2.Location = New System.Drawing.Point(8, 24)
        Me.FCLabel2.Name = "FCLabel2"
        Me.FCLabel2.Size = New System.Drawing.Size(436, 1)
        Me.FCLabel2.TabIndex = 5
        Me.FCLabel2.Text = "Label19"
        '
        'FCLabel1
        '
        Me.FCLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FCLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FCLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FCLabel1.Location = New System.Drawing.Point(8, 8)
        Me.FCLabel1.Name = "FCLabel1"
        Me.FCLabel1.Size = New System.Drawing.Size(152, 16)
        Me.FCLabel1.TabIndex = 4
        Me.FCLabel1.Text = "Calendar Preferences"
        '
        'FTPanel1
        '
        Me.FTPanel1.Controls.Add(Me.FTCheckBox8)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox7)
        Me.FTPanel1.Controls.Add(Me.FTLabel3)
        Me.FTPanel1.Controls.Add(Me.FTLabel4)
        Me.FTPanel1.Controls.Add(Me.FTComboBox1)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox6)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox5)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox4)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox3)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox2)
        Me.FTPanel1.Controls.Add(Me.FTCheckBox1)
        Me.FTPanel1.Controls.Add(Me.FTLabel5)
        Me.FTPanel1.Controls.Add(Me.FTLabel2)
        Me.FTPanel1.Controls.Add(Me.FTLabel1)
        Me.FTPanel1.Location = New System.Drawing.Point(168, 0)
        Me.FTPanel1.Name = "FTPanel1"
        Me.FTPanel1.Size = New System.Drawing.Size(444, 396)
        Me.FTPanel1.TabIndex = 10
        '
        'FTCheckBox8
        '
        Me.FTCheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox8.Location = New System.Drawing.Point(268, 188)
        Me.FTCheckBox8.Name = "FTCheckBox8"
        Me.FTCheckBox8.Size = New System.Drawing.Size(144, 16)
        Me.FTCheckBox8.TabIndex = 145
        Me.FTCheckBox8.Text = "Show &Subject"
        '
        'FTCheckBox7
        '
        Me.FTCheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox7.Location = New System.Drawing.Point(268, 164)
        Me.FTCheckBox7.Name = "FTCheckBox7"
        Me.FTCheckBox7.Size = New System.Drawing.Size(144, 16)
        Me.FTCheckBox7.TabIndex = 144
        Me.FTCheckBox7.Text = "Show S&tart Date"
        '
        'FTLabel3
        '
        Me.FTLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FTLabel3.Location = New System.Drawing.Point(8, 28)
        Me.FTLabel3.Name = "FTLabel3"
        Me.FTLabel3.Size = New System.Drawing.Size(436, 32)
        Me.FTLabel3.TabIndex = 127
        Me.FTLabel3.Text = "Configure how LorviLio converts your task items to SMS."
        '
        'FTLabel4
        '
        Me.FTLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.FTLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTLabel4.Location = New System.Drawing.Point(8, 60)
        Me.FTLabel4.Name = "FTLabel4"
        Me.FTLabel4.Size = New System.Drawing.Size(436, 1)
        Me.FTLabel4.TabIndex = 125
        Me.FTLabel4.Text = "Label13"
        '
        'FTComboBox1
        '
        Me.FTComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTComboBox1.Items.AddRange(New Object() {"Show default fields", "Show all fields", "Custom"})
        Me.FTComboBox1.Location = New System.Drawing.Point(96, 84)
        Me.FTComboBox1.Name = "FTComboBox1"
        Me.FTComboBox1.Size = New System.Drawing.Size(316, 21)
        Me.FTComboBox1.TabIndex = 124
        '
        'FTCheckBox6
        '
        Me.FTCheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox6.Location = New System.Drawing.Point(268, 140)
        Me.FTCheckBox6.Name = "FTCheckBox6"
        Me.FTCheckBox6.Size = New System.Drawing.Size(144, 16)
        Me.FTCheckBox6.TabIndex = 132
        Me.FTCheckBox6.Text = "Show P&ercent Complete"
        '
        'FTCheckBox5
        '
        Me.FTCheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox5.Location = New System.Drawing.Point(268, 116)
        Me.FTCheckBox5.Name = "FTCheckBox5"
        Me.FTCheckBox5.Size = New System.Drawing.Size(144, 16)
        Me.FTCheckBox5.TabIndex = 131
        Me.FTCheckBox5.Text = "Show &Importance"
        '
        'FTCheckBox4
        '
        Me.FTCheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox4.Location = New System.Drawing.Point(96, 188)
        Me.FTCheckBox4.Name = "FTCheckBox4"
        Me.FTCheckBox4.Size = New System.Drawing.Size(136, 16)
        Me.FTCheckBox4.TabIndex = 130
        Me.FTCheckBox4.Text = "Show &Due Date"
        '
        'FTCheckBox3
        '
        Me.FTCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox3.Location = New System.Drawing.Point(96, 164)
        Me.FTCheckBox3.Name = "FTCheckBox3"
        Me.FTCheckBox3.Size = New System.Drawing.Size(136, 16)
        Me.FTCheckBox3.TabIndex = 129
        Me.FTCheckBox3.Text = "Show Date Com&pleted"
        '
        'FTCheckBox2
        '
        Me.FTCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox2.Location = New System.Drawing.Point(96, 140)
        Me.FTCheckBox2.Name = "FTCheckBox2"
        Me.FTCheckBox2.Size = New System.Drawing.Size(136, 16)
        Me.FTCheckBox2.TabIndex = 128
        Me.FTCheckBox2.Text = "Show Co&mplete"
        '
        'FTCheckBox1
        '
        Me.FTCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTCheckBox1.Location = New System.Drawing.Point(96, 116)
        Me.FTCheckBox1.Name = "FTCheckBox1"
        Me.FTCheckBox1.Size = New System.Drawing.Size(136, 16)
        Me.FTCheckBox1.TabIndex = 126
        Me.FTCheckBox1.Text = "Show &Body"
        '
        'FTLabel5
        '
        Me.FTLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTLabel5.Location = New System.Drawing.Point(32, 88)
        Me.FTLabel5.Name = "FTLabel5"
        Me.FTLabel5.Size = New System.Drawing.Size(64, 16)
        Me.FTLabel5.TabIndex = 123
        Me.FTLabel5.Text = "Conversion:"
        '
        'FTLabel2
        '
        Me.FTLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.FTLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTLabel2.Location = New System.Drawing.Point(8, 24)
        Me.FTLabel2.Name = "FTLabel2"
        Me.FTLabel2.Size = New System.Drawing.Size(436, 1)
        Me.FTLabel2.TabIndex = 122
        Me.FTLabel2.Text = "Label19"
        '
        'FTLabel1
        '
        Me.FTLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FTLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FTLabel1.Location = New System.Drawing.Point(8, 8)
        Me.FTLabel1.Name = "FTLabel1"
        Me.FTLabel1.Size = New System.Drawing.Size(152, 16)
        Me.FTLabel1.TabIndex = 121
        Me.FTLabel1.Text = "Tasks Preferences"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(404, 396)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 24)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "&OK"
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(476, 396)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 24)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "&Cancel"
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(548, 396)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 24)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "&Apply"
        '
        'GPPanel1
        '
        Me.GPPanel1.Controls.Add(Me.PCheckBox3)
        Me.GPPanel1.Controls.Add(Me.PCheckBox2)
        Me.GPPanel1.Controls.Add(Me.PLabel5)
        Me.GPPanel1.Controls.Add(Me.PCheckBox1)
        Me.GPPanel1.Controls.Add(Me.PLabel3)
        Me.GPPanel1.Controls.Add(Me.PLabel4)
        Me.GPPanel1.Controls.Add(Me.PLabel2)
        Me.GPPanel1.Controls.Add(Me.PLabel1)
        Me.GPPanel1.Location = New System.Drawing.Point(168, 0)
        Me.GPPanel1.Name = "GPPanel1"
        Me.GPPanel1.Size = New System.Drawing.Size(444, 396)
        Me.GPPanel1.TabIndex = 17
        '
        'PCheckBox3
        '
        Me.PCheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PCheckBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.PCheckBox3.Location = New System.Drawing.Point(120, 136)
        Me.PCheckBox3.Name = "PCheckBox3"
        Me.PCheckBox3.Size = New System.Drawing.Size(260, 16)
        Me.PCheckBox3.TabIndex = 132
        Me.PCheckBox3.Text = "Automatically send &unsent SMS upon connection"
        '
        'PCheckBox2
        '
        Me.PCheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PCheckBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.PCheckBox2.Location = New System.Drawing.Point(120, 112)
        Me.PCheckBox2.Name = "PCheckBox2"
        Me.PCheckBox2.Size = New System.Drawing.Size(260, 16)
        Me.PCheckBox2.TabIndex = 131
        Me.PCheckBox2.Text = "Automatically backup &Phonebook upon connection"
        '
        'PLabel5
        '
        Me.PLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.PLabel5.Location = New System.Drawing.Point(32, 88)
        Me.PLabel5.Name = "PLabel5"
        Me.PLabel5.Size = New System.Drawing.Size(84, 16)
        Me.PLabel5.TabIndex = 129
        Me.PLabel5.Text = "General Options:"
        '
        'PCheckBox1
        '
        Me.PCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.PCheckBox1.Location = New System.Drawing.Point(120, 88)
        Me.PCheckBox1.Name = "PCheckBox1"
        Me.PCheckBox1.Size = New System.Drawing.Size(260, 16)
        Me.PCheckBox1.TabIndex = 128
        Me.PCheckBox1.Text = "Automatically backup &SMS upon connection"
        '
        'PLabel3
        '
        Me.PLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PLabel3.Location = New System.Drawing.Point(8, 28)
        Me.PLabel3.Name = "PLabel3"
        Me.PLabel3.Size = New System.Drawing.Size(436, 32)
        Me.PLabel3.TabIndex = 127
        Me.PLabel3.Text = "Configure how your Nokia phone behaves."
        '
        'PLabel4
        '
        Me.PLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.PLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PLabel4.Location = New System.Drawing.Point(8, 60)
        Me.PLabel4.Name = "PLabel4"
        Me.PLabel4.Size = New System.Drawing.Size(436, 1)
        Me.PLabel4.TabIndex = 125
        Me.PLabel4.Text = "Label13"
        '
        'PLabel2
        '
        Me.PLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.PLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PLabel2.Location = New System.Drawing.Point(8, 24)
        Me.PLabel2.Name = "PLabel2"
        Me.PLabel2.Size = New System.Drawing.Size(436, 1)
        Me.PLabel2.TabIndex = 122
        Me.PLabel2.Text = "Label19"
        '
        'PLabel1
        '
        Me.PLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.PLabel1.Location = New System.Drawing.Point(8, 8)
        Me.PLabel1.Name = "PLabel1"
        Me.PLabel1.Size = New System.Drawing.Size(152, 16)
        Me.PLabel1.TabIndex = 121
        Me.PLabel1.Text = "Phone Settings"
        '
        'FMNPanel1
        '
        Me.FMNPanel1.Controls.Add(Me.FMNComboBox1)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel9)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel8)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel14)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel11)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel12)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel13)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel10)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel7)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel6)
        Me.FMNPanel1.Controls.Add(Me.FMNCheckBox1)
        Me.FMNPanel1.Controls.Add(Me.FMNTextBox1)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel5)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel3)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel4)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel2)
        Me.FMNPanel1.Controls.Add(Me.FMNLabel1)
        Me.FMNPanel1.Location = New System.Drawing.Point(168, 0)
        Me.FMNPanel1.Name = "FMNPanel1"
        Me.FMNPanel1.Size = New System.Drawing.Size(444, 396)
        Me.FMNPanel1.TabIndex = 18
        '
        'FMNComboBox1
        '
        Me.FMNComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FMNComboBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNComboBox1.Items.AddRange(New Object() {"Enable SysalioNotification for Mail", "Disabled"})
        Me.FMNComboBox1.Location = New System.Drawing.Point(96, 84)
        Me.FMNComboBox1.Name = "FMNComboBox1"
        Me.FMNComboBox1.Size = New System.Drawing.Size(316, 21)
        Me.FMNComboBox1.TabIndex = 134
        '
        'FMNLabel9
        '
        Me.FMNLabel9.BackColor = System.Drawing.SystemColors.WindowText
        Me.FMNLabel9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel9.Location = New System.Drawing.Point(96, 268)
        Me.FMNLabel9.Name = "FMNLabel9"
        Me.FMNLabel9.Size = New System.Drawing.Size(216, 1)
        Me.FMNLabel9.TabIndex = 133
        '
        'FMNLabel8
        '
        Me.FMNLabel8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel8.Location = New System.Drawing.Point(96, 252)
        Me.FMNLabel8.Name = "FMNLabel8"
        Me.FMNLabel8.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel8.TabIndex = 132
        Me.FMNLabel8.Text = "Identifier          Description"
        '
        'FMNLabel14
        '
        Me.FMNLabel14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel14.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel14.Location = New System.Drawing.Point(96, 356)
        Me.FMNLabel14.Name = "FMNLabel14"
        Me.FMNLabel14.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel14.TabIndex = 131
        Me.FMNLabel14.Text = "%subject         Subject of Item"
        '
        'FMNLabel11
        '
        Me.FMNLabel11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel11.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel11.Location = New System.Drawing.Point(96, 296)
        Me.FMNLabel11.Name = "FMNLabel11"
        Me.FMNLabel11.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel11.TabIndex = 130
        Me.FMNLabel11.Text = "%coy               Sender's Company"
        '
        'FMNLabel12
        '
        Me.FMNLabel12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel12.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel12.Location = New System.Drawing.Point(96, 316)
        Me.FMNLabel12.Name = "FMNLabel12"
        Me.FMNLabel12.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel12.TabIndex = 129
        Me.FMNLabel12.Text = "%today           Today's Date"
        '
        'FMNLabel13
        '
        Me.FMNLabel13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel13.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel13.Location = New System.Drawing.Point(96, 336)
        Me.FMNLabel13.Name = "FMNLabel13"
        Me.FMNLabel13.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel13.TabIndex = 128
        Me.FMNLabel13.Text = "%email             Recipient's Email Account"
        '
        'FMNLabel10
        '
        Me.FMNLabel10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel10.Location = New System.Drawing.Point(96, 276)
        Me.FMNLabel10.Name = "FMNLabel10"
        Me.FMNLabel10.Size = New System.Drawing.Size(216, 16)
        Me.FMNLabel10.TabIndex = 127
        Me.FMNLabel10.Text = "%name            Sender's Name"
        '
        'FMNLabel7
        '
        Me.FMNLabel7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel7.Location = New System.Drawing.Point(316, 136)
        Me.FMNLabel7.Name = "FMNLabel7"
        Me.FMNLabel7.Size = New System.Drawing.Size(96, 16)
        Me.FMNLabel7.TabIndex = 126
        Me.FMNLabel7.Text = "No of SMS: "
        '
        'FMNLabel6
        '
        Me.FMNLabel6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel6.Location = New System.Drawing.Point(316, 116)
        Me.FMNLabel6.Name = "FMNLabel6"
        Me.FMNLabel6.Size = New System.Drawing.Size(96, 16)
        Me.FMNLabel6.TabIndex = 125
        Me.FMNLabel6.Text = "No of Chars: "
        '
        'FMNCheckBox1
        '
        Me.FMNCheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNCheckBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNCheckBox1.Location = New System.Drawing.Point(96, 228)
        Me.FMNCheckBox1.Name = "FMNCheckBox1"
        Me.FMNCheckBox1.Size = New System.Drawing.Size(216, 16)
        Me.FMNCheckBox1.TabIndex = 123
        Me.FMNCheckBox1.Text = "Use Identi&fiers"
        '
        'FMNTextBox1
        '
        Me.FMNTextBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNTextBox1.Location = New System.Drawing.Point(96, 116)
        Me.FMNTextBox1.Multiline = True
        Me.FMNTextBox1.Name = "FMNTextBox1"
        Me.FMNTextBox1.Size = New System.Drawing.Size(216, 98)
        Me.FMNTextBox1.TabIndex = 122
        Me.FMNTextBox1.Text = ""
        '
        'FMNLabel5
        '
        Me.FMNLabel5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel5.Location = New System.Drawing.Point(32, 88)
        Me.FMNLabel5.Name = "FMNLabel5"
        Me.FMNLabel5.Size = New System.Drawing.Size(60, 28)
        Me.FMNLabel5.TabIndex = 121
        Me.FMNLabel5.Text = "Notification Message:"
        '
        'FMNLabel3
        '
        Me.FMNLabel3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FMNLabel3.Location = New System.Drawing.Point(8, 28)
        Me.FMNLabel3.Name = "FMNLabel3"
        Me.FMNLabel3.Size = New System.Drawing.Size(436, 32)
        Me.FMNLabel3.TabIndex = 120
        Me.FMNLabel3.Text = "Configure your SysalioNotifications for email sending."
        '
        'FMNLabel4
        '
        Me.FMNLabel4.BackColor = System.Drawing.SystemColors.WindowText
        Me.FMNLabel4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel4.Location = New System.Drawing.Point(8, 60)
        Me.FMNLabel4.Name = "FMNLabel4"
        Me.FMNLabel4.Size = New System.Drawing.Size(436, 1)
        Me.FMNLabel4.TabIndex = 119
        Me.FMNLabel4.Text = "Label13"
        '
        'FMNLabel2
        '
        Me.FMNLabel2.BackColor = System.Drawing.SystemColors.WindowText
        Me.FMNLabel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel2.Location = New System.Drawing.Point(8, 24)
        Me.FMNLabel2.Name = "FMNLabel2"
        Me.FMNLabel2.Size = New System.Drawing.Size(436, 1)
        Me.FMNLabel2.TabIndex = 4
        Me.FMNLabel2.Text = "Label18"
        '
        'FMNLabel1
        '
        Me.FMNLabel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FMNLabel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FMNLabel1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FMNLabel1.Location = New System.Drawing.Point(8, 8)
        Me.FMNLabel1.Name = "FMNLabel1"
        Me.FMNLabel1.Size = New System.Drawing.Size(152, 16)
        Me.FMNLabel1.TabIndex = 3
        Me.FMNLabel1.Text = "SysalioNotification for Mail"
        '
        'Options
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(630, 428)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GCPanel1)
        Me.Controls.Add(Me.GPPanel1)
        Me.Controls.Add(Me.FMPanel1)
        Me.Controls.Add(Me.FMNPanel1)
        Me.Controls.Add(Me.FCOPanel1)
        Me.Controls.Add(Me.FCAPanel1)
        Me.Controls.Add(Me.FTPanel1)
        Me.Controls.Add(Me.GPRPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorviLio Options"
        Me.GPRPanel1.ResumeLayout(False)
        Me.GCPanel1.ResumeLayout(False)
        Me.FMPanel1.ResumeLayout(False)
        Me.FCOPanel1.ResumeLayout(False)
        Me.FCAPanel1.ResumeLayout(False)
        Me.FTPanel1.ResumeLayout(False)
        Me.GPPanel1.ResumeLayout(False)
        Me.FMNPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
