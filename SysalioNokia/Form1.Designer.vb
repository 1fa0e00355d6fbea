Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.T1TextBox3 = New System.Windows.Forms.TextBox
        Me.T1TextBox2 = New System.Windows.Forms.TextBox
        Me.T1TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.T2TextBox8 = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.T2Label2 = New System.Windows.Forms.Label
        Me.T2TextBox7 = New System.Windows.Forms.TextBox
        Me.T2TextBox6 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.T2Button5 = New System.Windows.Forms.Button
        Me.T2Button4 = New System.Windows.Forms.Button
        Me.T2TextBox9 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.T2TextBox5 = New System.Windows.Forms.TextBox
        Me.T2Button3 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.T2Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.T2TextBox4 = New System.Windows.Forms.TextBox
        Me.T2TextBox3 = New System.Windows.Forms.TextBox
        Me.T2TextBox2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.T2ListBox1 = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.T2Button1 = New System.Windows.Forms.Button
        Me.T2TextBox1 = New System.Windows.Forms.TextBox
        Me.T2ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.T2Button2 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.T3Button6 = New System.Windows.Forms.Button
        Me.T3Button5 = New System.Windows.Forms.Button
        Me.T3Button4 = New System.Windows.Forms.Button
        Me.T3Button3 = New System.Windows.Forms.Button
        Me.T3Button2 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.T3Button1 = New System.Windows.Forms.Button
        Me.T3TextBox14 = New System.Windows.Forms.TextBox
        Me.T3TextBox13 = New System.Windows.Forms.TextBox
        Me.T3TextBox12 = New System.Windows.Forms.TextBox
        Me.T3TextBox11 = New System.Windows.Forms.TextBox
        Me.T3TextBox10 = New System.Windows.Forms.TextBox
        Me.T3TextBox9 = New System.Windows.Forms.TextBox
        Me.T3TextBox8 = New System.Windows.Forms.TextBox
        Me.T3TextBox7 = New System.Windows.Forms.TextBox
        Me.T3TextBox6 = New System.Windows.Forms.TextBox
        Me.T3TextBox5 = New System.Windows.Forms.TextBox
        Me.T3TextBox4 = New System.Windows.Forms.TextBox
        Me.T3TextBox3 = New System.Windows.Forms.TextBox
        Me.T3TextBox2 = New System.Windows.Forms.TextBox
        Me.T3TextBox1 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.T3ListBox1 = New System.Windows.Forms.ListBox
        Me.T3Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.T4Button6 = New System.Windows.Forms.Button
        Me.T4Button5 = New System.Windows.Forms.Button
        Me.T4Button4 = New System.Windows.Forms.Button
        Me.T4Button3 = New System.Windows.Forms.Button
        Me.T4Button2 = New System.Windows.Forms.Button
        Me.T4Panel1 = New System.Windows.Forms.Panel
        Me.T4Label21 = New System.Windows.Forms.Label
        Me.T4ComboBox13 = New System.Windows.Forms.ComboBox
        Me.T4ComboBox14 = New System.Windows.Forms.ComboBox
        Me.T4ComboBox12 = New System.Windows.Forms.ComboBox
        Me.T4ComboBox3 = New System.Windows.Forms.ComboBox
        Me.T4Label18 = New System.Windows.Forms.Label
        Me.T4Label17 = New System.Windows.Forms.Label
        Me.T4Label16 = New System.Windows.Forms.Label
        Me.T4Label15 = New System.Windows.Forms.Label
        Me.T4Label14 = New System.Windows.Forms.Label
        Me.T4Label20 = New System.Windows.Forms.Label
        Me.T4Label19 = New System.Windows.Forms.Label
        Me.T4Label13 = New System.Windows.Forms.Label
        Me.T4Label12 = New System.Windows.Forms.Label
        Me.T4Label11 = New System.Windows.Forms.Label
        Me.T4Label10 = New System.Windows.Forms.Label
        Me.T4Label9 = New System.Windows.Forms.Label
        Me.T4Label8 = New System.Windows.Forms.Label
        Me.T4Label7 = New System.Windows.Forms.Label
        Me.T4Label6 = New System.Windows.Forms.Label
        Me.T4Label5 = New System.Windows.Forms.Label
        Me.T4Label4 = New System.Windows.Forms.Label
        Me.T4Label3 = New System.Windows.Forms.Label
        Me.T4Label2 = New System.Windows.Forms.Label
        Me.T4TextBox16 = New System.Windows.Forms.TextBox
        Me.T4TextBox15 = New System.Windows.Forms.TextBox
        Me.T4TextBox11 = New System.Windows.Forms.TextBox
        Me.T4TextBox10 = New System.Windows.Forms.TextBox
        Me.T4TextBox5 = New System.Windows.Forms.TextBox
        Me.T4TextBox2 = New System.Windows.Forms.TextBox
        Me.T4TextBox4 = New System.Windows.Forms.TextBox
        Me.T4TextBox19 = New System.Windows.Forms.TextBox
        Me.T4TextBox9 = New System.Windows.Forms.TextBox
        Me.T4TextBox8 = New System.Windows.Forms.TextBox
        Me.T4TextBox7 = New System.Windows.Forms.TextBox
        Me.T4TextBox6 = New System.Windows.Forms.TextBox
        Me.T4TextBox20 = New System.Windows.Forms.TextBox
        Me.T4TextBox18 = New System.Windows.Forms.TextBox
        Me.T4TextBox17 = New System.Windows.Forms.TextBox
        Me.T4ListBox1 = New System.Windows.Forms.ListBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.T4TextBox1 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.T4Button1 = New System.Windows.Forms.Button
        Me.T4ComboBox1 = New System.Windows.Forms.ComboBox
        Me.T4Label1 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.T5Button6 = New System.Windows.Forms.Button
        Me.T5Button5 = New System.Windows.Forms.Button
        Me.T5Button4 = New System.Windows.Forms.Button
        Me.T5Button3 = New System.Windows.Forms.Button
        Me.T5Button2 = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.T5ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.T5TextBox2 = New System.Windows.Forms.TextBox
        Me.T5TextBox1 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.T5Button1 = New System.Windows.Forms.Button
        Me.T5Label1 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.T5ListBox1 = New System.Windows.Forms.ListBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.T4Panel1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.ItemSize = New System.Drawing.Size(60, 18)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(588, 440)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.T1TextBox3)
        Me.TabPage1.Controls.Add(Me.T1TextBox2)
        Me.TabPage1.Controls.Add(Me.T1TextBox1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(580, 414)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'T1TextBox3
        '
        Me.T1TextBox3.Location = New System.Drawing.Point(108, 52)
        Me.T1TextBox3.Name = "T1TextBox3"
        Me.T1TextBox3.ReadOnly = True
        Me.T1TextBox3.Size = New System.Drawing.Size(188, 21)
        Me.T1TextBox3.TabIndex = 3
        Me.T1TextBox3.Text = ""
        '
        'T1TextBox2
        '
        Me.T1TextBox2.Location = New System.Drawing.Point(108, 28)
        Me.T1TextBox2.Name = "T1TextBox2"
        Me.T1TextBox2.ReadOnly = True
        Me.T1TextBox2.Size = New System.Drawing.Size(188, 21)
        Me.T1TextBox2.TabIndex = 2
        Me.T1TextBox2.Text = ""
        '
        'T1TextBox1
        '
        Me.T1TextBox1.Location = New System.Drawing.Point(108, 4)
        Me.T1TextBox1.Name = "T1TextBox1"
        Me.T1TextBox1.ReadOnly = True
        Me.T1TextBox1.Size = New System.Drawing.Size(188, 21)
        Me.T1TextBox1.TabIndex = 1
        Me.T1TextBox1.Text = ""
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Call Status:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Connection Status:"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Phone Name:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(580, 414)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "SMS"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.T2TextBox8)
        Me.Panel3.Controls.Add(Me.T2Label2)
        Me.Panel3.Controls.Add(Me.T2TextBox7)
        Me.Panel3.Controls.Add(Me.T2TextBox6)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.T2Button5)
        Me.Panel3.Controls.Add(Me.T2Button4)
        Me.Panel3.Controls.Add(Me.T2TextBox9)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Location = New System.Drawing.Point(324, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(248, 400)
        Me.Panel3.TabIndex = 2
        '
        'T2TextBox8
        '
        Me.T2TextBox8.ContextMenu = Me.ContextMenu1
        Me.T2TextBox8.Location = New System.Drawing.Point(8, 224)
        Me.T2TextBox8.Multiline = True
        Me.T2TextBox8.Name = "T2TextBox8"
        Me.T2TextBox8.ReadOnly = True
        Me.T2TextBox8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T2TextBox8.Size = New System.Drawing.Size(232, 144)
        Me.T2TextBox8.TabIndex = 15
        Me.T2TextBox8.Text = ""
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "&Clear"
        '
        'T2Label2
        '
        Me.T2Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Label2.Location = New System.Drawing.Point(4, 156)
        Me.T2Label2.Name = "T2Label2"
        Me.T2Label2.Size = New System.Drawing.Size(52, 16)
        Me.T2Label2.TabIndex = 9
        Me.T2Label2.Text = "0 Chars"
        Me.T2Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T2TextBox7
        '
        Me.T2TextBox7.Location = New System.Drawing.Point(56, 28)
        Me.T2TextBox7.Multiline = True
        Me.T2TextBox7.Name = "T2TextBox7"
        Me.T2TextBox7.Size = New System.Drawing.Size(184, 144)
        Me.T2TextBox7.TabIndex = 12
        Me.T2TextBox7.Text = ""
        '
        'T2TextBox6
        '
        Me.T2TextBox6.Location = New System.Drawing.Point(56, 4)
        Me.T2TextBox6.Name = "T2TextBox6"
        Me.T2TextBox6.Size = New System.Drawing.Size(184, 21)
        Me.T2TextBox6.TabIndex = 11
        Me.T2TextBox6.Text = ""
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(8, 208)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 16)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Received SMS:"
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(8, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Message:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "To:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T2Button5
        '
        Me.T2Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Button5.Location = New System.Drawing.Point(164, 176)
        Me.T2Button5.Name = "T2Button5"
        Me.T2Button5.Size = New System.Drawing.Size(76, 24)
        Me.T2Button5.TabIndex = 14
        Me.T2Button5.Text = "&Send SMS"
        '
        'T2Button4
        '
        Me.T2Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Button4.Location = New System.Drawing.Point(84, 176)
        Me.T2Button4.Name = "T2Button4"
        Me.T2Button4.Size = New System.Drawing.Size(76, 24)
        Me.T2Button4.TabIndex = 13
        Me.T2Button4.Text = "&Create SMS"
        '
        'T2TextBox9
        '
        Me.T2TextBox9.Location = New System.Drawing.Point(72, 372)
        Me.T2TextBox9.Name = "T2TextBox9"
        Me.T2TextBox9.ReadOnly = True
        Me.T2TextBox9.Size = New System.Drawing.Size(168, 21)
        Me.T2TextBox9.TabIndex = 15
        Me.T2TextBox9.Text = ""
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(8, 376)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 16)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "Memory Left:"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.T2TextBox5)
        Me.Panel2.Controls.Add(Me.T2Button3)
        Me.Panel2.Location = New System.Drawing.Point(8, 376)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(308, 32)
        Me.Panel2.TabIndex = 1
        '
        'T2TextBox5
        '
        Me.T2TextBox5.Location = New System.Drawing.Point(88, 4)
        Me.T2TextBox5.Name = "T2TextBox5"
        Me.T2TextBox5.Size = New System.Drawing.Size(212, 21)
        Me.T2TextBox5.TabIndex = 10
        Me.T2TextBox5.Text = ""
        '
        'T2Button3
        '
        Me.T2Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Button3.Location = New System.Drawing.Point(8, 4)
        Me.T2Button3.Name = "T2Button3"
        Me.T2Button3.Size = New System.Drawing.Size(76, 21)
        Me.T2Button3.TabIndex = 9
        Me.T2Button3.Text = "Create &Folder"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.T2Label1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.T2TextBox4)
        Me.Panel1.Controls.Add(Me.T2TextBox3)
        Me.Panel1.Controls.Add(Me.T2TextBox2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.T2ListBox1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.T2Button1)
        Me.Panel1.Controls.Add(Me.T2TextBox1)
        Me.Panel1.Controls.Add(Me.T2ComboBox1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.T2Button2)
        Me.Panel1.Location = New System.Drawing.Point(8, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(308, 360)
        Me.Panel1.TabIndex = 0
        '
        'T2Label1
        '
        Me.T2Label1.Location = New System.Drawing.Point(-4, 48)
        Me.T2Label1.Name = "T2Label1"
        Me.T2Label1.Size = New System.Drawing.Size(60, 16)
        Me.T2Label1.TabIndex = 13
        Me.T2Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 192)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Message:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(188, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Index:"
        '
        'T2TextBox4
        '
        Me.T2TextBox4.Location = New System.Drawing.Point(56, 188)
        Me.T2TextBox4.Multiline = True
        Me.T2TextBox4.Name = "T2TextBox4"
        Me.T2TextBox4.ReadOnly = True
        Me.T2TextBox4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.T2TextBox4.Size = New System.Drawing.Size(244, 140)
        Me.T2TextBox4.TabIndex = 7
        Me.T2TextBox4.Text = ""
        '
        'T2TextBox3
        '
        Me.T2TextBox3.Location = New System.Drawing.Point(220, 164)
        Me.T2TextBox3.Name = "T2TextBox3"
        Me.T2TextBox3.ReadOnly = True
        Me.T2TextBox3.Size = New System.Drawing.Size(80, 21)
        Me.T2TextBox3.TabIndex = 6
        Me.T2TextBox3.Text = ""
        '
        'T2TextBox2
        '
        Me.T2TextBox2.Location = New System.Drawing.Point(56, 164)
        Me.T2TextBox2.Name = "T2TextBox2"
        Me.T2TextBox2.ReadOnly = True
        Me.T2TextBox2.Size = New System.Drawing.Size(124, 21)
        Me.T2TextBox2.TabIndex = 5
        Me.T2TextBox2.Text = ""
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Sender:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T2ListBox1
        '
        Me.T2ListBox1.Location = New System.Drawing.Point(56, 28)
        Me.T2ListBox1.Name = "T2ListBox1"
        Me.T2ListBox1.Size = New System.Drawing.Size(244, 134)
        Me.T2ListBox1.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "List:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(192, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ID:"
        '
        'T2Button1
        '
        Me.T2Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Button1.Location = New System.Drawing.Point(248, 4)
        Me.T2Button1.Name = "T2Button1"
        Me.T2Button1.Size = New System.Drawing.Size(52, 21)
        Me.T2Button1.TabIndex = 3
        Me.T2Button1.Text = "&Refresh"
        '
        'T2TextBox1
        '
        Me.T2TextBox1.Location = New System.Drawing.Point(208, 4)
        Me.T2TextBox1.Name = "T2TextBox1"
        Me.T2TextBox1.ReadOnly = True
        Me.T2TextBox1.Size = New System.Drawing.Size(36, 21)
        Me.T2TextBox1.TabIndex = 2
        Me.T2TextBox1.Text = ""
        '
        'T2ComboBox1
        '
        Me.T2ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T2ComboBox1.Location = New System.Drawing.Point(56, 4)
        Me.T2ComboBox1.Name = "T2ComboBox1"
        Me.T2ComboBox1.Size = New System.Drawing.Size(124, 21)
        Me.T2ComboBox1.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Folder:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T2Button2
        '
        Me.T2Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T2Button2.Location = New System.Drawing.Point(228, 332)
        Me.T2Button2.Name = "T2Button2"
        Me.T2Button2.Size = New System.Drawing.Size(72, 21)
        Me.T2Button2.TabIndex = 8
        Me.T2Button2.Text = "&Delete SMS"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel5)
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(580, 414)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Contact"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.T3Button6)
        Me.Panel5.Controls.Add(Me.T3Button5)
        Me.Panel5.Controls.Add(Me.T3Button4)
        Me.Panel5.Controls.Add(Me.T3Button3)
        Me.Panel5.Controls.Add(Me.T3Button2)
        Me.Panel5.Location = New System.Drawing.Point(460, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(112, 400)
        Me.Panel5.TabIndex = 2
        '
        'T3Button6
        '
        Me.T3Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button6.Location = New System.Drawing.Point(8, 368)
        Me.T3Button6.Name = "T3Button6"
        Me.T3Button6.Size = New System.Drawing.Size(96, 24)
        Me.T3Button6.TabIndex = 21
        Me.T3Button6.Text = "&Cancel"
        '
        'T3Button5
        '
        Me.T3Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button5.Location = New System.Drawing.Point(8, 340)
        Me.T3Button5.Name = "T3Button5"
        Me.T3Button5.Size = New System.Drawing.Size(96, 24)
        Me.T3Button5.TabIndex = 20
        Me.T3Button5.Text = "&OK"
        '
        'T3Button4
        '
        Me.T3Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button4.Location = New System.Drawing.Point(8, 64)
        Me.T3Button4.Name = "T3Button4"
        Me.T3Button4.Size = New System.Drawing.Size(96, 24)
        Me.T3Button4.TabIndex = 19
        Me.T3Button4.Text = "&Delete Contact"
        '
        'T3Button3
        '
        Me.T3Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button3.Location = New System.Drawing.Point(8, 36)
        Me.T3Button3.Name = "T3Button3"
        Me.T3Button3.Size = New System.Drawing.Size(96, 24)
        Me.T3Button3.TabIndex = 18
        Me.T3Button3.Text = "&Edit Contact"
        '
        'T3Button2
        '
        Me.T3Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button2.Location = New System.Drawing.Point(8, 8)
        Me.T3Button2.Name = "T3Button2"
        Me.T3Button2.Size = New System.Drawing.Size(96, 24)
        Me.T3Button2.TabIndex = 17
        Me.T3Button2.Text = "Create Co&ntact"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.T3Button1)
        Me.Panel4.Controls.Add(Me.T3TextBox14)
        Me.Panel4.Controls.Add(Me.T3TextBox13)
        Me.Panel4.Controls.Add(Me.T3TextBox12)
        Me.Panel4.Controls.Add(Me.T3TextBox11)
        Me.Panel4.Controls.Add(Me.T3TextBox10)
        Me.Panel4.Controls.Add(Me.T3TextBox9)
        Me.Panel4.Controls.Add(Me.T3TextBox8)
        Me.Panel4.Controls.Add(Me.T3TextBox7)
        Me.Panel4.Controls.Add(Me.T3TextBox6)
        Me.Panel4.Controls.Add(Me.T3TextBox5)
        Me.Panel4.Controls.Add(Me.T3TextBox4)
        Me.Panel4.Controls.Add(Me.T3TextBox3)
        Me.Panel4.Controls.Add(Me.T3TextBox2)
        Me.Panel4.Controls.Add(Me.T3TextBox1)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Controls.Add(Me.Label26)
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.Label18)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.Label21)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.T3ListBox1)
        Me.Panel4.Controls.Add(Me.T3Label1)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Location = New System.Drawing.Point(8, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(444, 400)
        Me.Panel4.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(132, 376)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(280, 16)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "Note: Only a maximum of 5 number fields can be filled up!"
        '
        'T3Button1
        '
        Me.T3Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Button1.Location = New System.Drawing.Point(8, 368)
        Me.T3Button1.Name = "T3Button1"
        Me.T3Button1.Size = New System.Drawing.Size(116, 24)
        Me.T3Button1.TabIndex = 2
        Me.T3Button1.Text = "&Refresh"
        '
        'T3TextBox14
        '
        Me.T3TextBox14.Location = New System.Drawing.Point(308, 320)
        Me.T3TextBox14.Name = "T3TextBox14"
        Me.T3TextBox14.ReadOnly = True
        Me.T3TextBox14.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox14.TabIndex = 16
        Me.T3TextBox14.Text = ""
        '
        'T3TextBox13
        '
        Me.T3TextBox13.Location = New System.Drawing.Point(308, 296)
        Me.T3TextBox13.Name = "T3TextBox13"
        Me.T3TextBox13.ReadOnly = True
        Me.T3TextBox13.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox13.TabIndex = 15
        Me.T3TextBox13.Text = ""
        '
        'T3TextBox12
        '
        Me.T3TextBox12.Location = New System.Drawing.Point(308, 272)
        Me.T3TextBox12.Name = "T3TextBox12"
        Me.T3TextBox12.ReadOnly = True
        Me.T3TextBox12.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox12.TabIndex = 14
        Me.T3TextBox12.Text = ""
        '
        'T3TextBox11
        '
        Me.T3TextBox11.Location = New System.Drawing.Point(308, 248)
        Me.T3TextBox11.Name = "T3TextBox11"
        Me.T3TextBox11.ReadOnly = True
        Me.T3TextBox11.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox11.TabIndex = 13
        Me.T3TextBox11.Text = ""
        '
        'T3TextBox10
        '
        Me.T3TextBox10.Location = New System.Drawing.Point(308, 224)
        Me.T3TextBox10.Name = "T3TextBox10"
        Me.T3TextBox10.ReadOnly = True
        Me.T3TextBox10.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox10.TabIndex = 12
        Me.T3TextBox10.Text = ""
        '
        'T3TextBox9
        '
        Me.T3TextBox9.Location = New System.Drawing.Point(308, 200)
        Me.T3TextBox9.Name = "T3TextBox9"
        Me.T3TextBox9.ReadOnly = True
        Me.T3TextBox9.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox9.TabIndex = 11
        Me.T3TextBox9.Text = ""
        '
        'T3TextBox8
        '
        Me.T3TextBox8.Location = New System.Drawing.Point(308, 176)
        Me.T3TextBox8.Name = "T3TextBox8"
        Me.T3TextBox8.ReadOnly = True
        Me.T3TextBox8.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox8.TabIndex = 10
        Me.T3TextBox8.Text = ""
        '
        'T3TextBox7
        '
        Me.T3TextBox7.Location = New System.Drawing.Point(308, 152)
        Me.T3TextBox7.Name = "T3TextBox7"
        Me.T3TextBox7.ReadOnly = True
        Me.T3TextBox7.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox7.TabIndex = 9
        Me.T3TextBox7.Text = ""
        '
        'T3TextBox6
        '
        Me.T3TextBox6.Location = New System.Drawing.Point(308, 128)
        Me.T3TextBox6.Name = "T3TextBox6"
        Me.T3TextBox6.ReadOnly = True
        Me.T3TextBox6.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox6.TabIndex = 8
        Me.T3TextBox6.Text = ""
        '
        'T3TextBox5
        '
        Me.T3TextBox5.Location = New System.Drawing.Point(308, 104)
        Me.T3TextBox5.Name = "T3TextBox5"
        Me.T3TextBox5.ReadOnly = True
        Me.T3TextBox5.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox5.TabIndex = 7
        Me.T3TextBox5.Text = ""
        '
        'T3TextBox4
        '
        Me.T3TextBox4.Location = New System.Drawing.Point(308, 80)
        Me.T3TextBox4.Name = "T3TextBox4"
        Me.T3TextBox4.ReadOnly = True
        Me.T3TextBox4.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox4.TabIndex = 6
        Me.T3TextBox4.Text = ""
        '
        'T3TextBox3
        '
        Me.T3TextBox3.Location = New System.Drawing.Point(308, 56)
        Me.T3TextBox3.Name = "T3TextBox3"
        Me.T3TextBox3.ReadOnly = True
        Me.T3TextBox3.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox3.TabIndex = 5
        Me.T3TextBox3.Text = ""
        '
        'T3TextBox2
        '
        Me.T3TextBox2.Location = New System.Drawing.Point(308, 32)
        Me.T3TextBox2.Name = "T3TextBox2"
        Me.T3TextBox2.ReadOnly = True
        Me.T3TextBox2.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox2.TabIndex = 4
        Me.T3TextBox2.Text = ""
        '
        'T3TextBox1
        '
        Me.T3TextBox1.Location = New System.Drawing.Point(308, 8)
        Me.T3TextBox1.Name = "T3TextBox1"
        Me.T3TextBox1.ReadOnly = True
        Me.T3TextBox1.Size = New System.Drawing.Size(128, 21)
        Me.T3TextBox1.TabIndex = 3
        Me.T3TextBox1.Text = ""
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(132, 324)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(172, 16)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "24. CONTACT_WEB_ADDRESS"
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(132, 108)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(172, 16)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "7. CONTACT_STANDARD_NUMBER"
        '
        'Label24
        '
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(132, 156)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(172, 16)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = "9. CONTACT_MOBILE_NUMBER"
        '
        'Label26
        '
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(132, 180)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(172, 16)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "10. CONTACT_FAX_NUMBER"
        '
        'Label27
        '
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(132, 60)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(172, 16)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "4. CONTACT_EMAIL_ADDRESS"
        '
        'Label28
        '
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Location = New System.Drawing.Point(132, 204)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(172, 16)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "11. CONTACT_CAR_NUMBER"
        '
        'Label18
        '
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Location = New System.Drawing.Point(132, 84)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(172, 16)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "5. CONTACT_POST_ADDRESS"
        '
        'Label19
        '
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(132, 276)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(172, 16)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "14. CONTACT_PAGER_NUMBER"
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.Location = New System.Drawing.Point(132, 228)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(172, 16)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "12. CONTACT_WORK_NUMBER"
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(132, 132)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(172, 16)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "8. CONTACT_HOME_NUMBER"
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(132, 252)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(172, 16)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "13. CONTACT_OFFICE_NUMBER"
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(132, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(172, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "3. CONTACT_NOTE"
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(132, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(172, 16)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "1. CONTACT_NAME"
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(132, 300)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(172, 16)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "18. CONTACT_PHONE_NUMBER"
        '
        'T3ListBox1
        '
        Me.T3ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.T3ListBox1.Name = "T3ListBox1"
        Me.T3ListBox1.Size = New System.Drawing.Size(116, 342)
        Me.T3ListBox1.TabIndex = 1
        '
        'T3Label1
        '
        Me.T3Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T3Label1.Location = New System.Drawing.Point(32, 8)
        Me.T3Label1.Name = "T3Label1"
        Me.T3Label1.Size = New System.Drawing.Size(92, 16)
        Me.T3Label1.TabIndex = 2
        Me.T3Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "List:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel7)
        Me.TabPage4.Controls.Add(Me.T4Panel1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(580, 414)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Calendar"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.T4Button6)
        Me.Panel7.Controls.Add(Me.T4Button5)
        Me.Panel7.Controls.Add(Me.T4Button4)
        Me.Panel7.Controls.Add(Me.T4Button3)
        Me.Panel7.Controls.Add(Me.T4Button2)
        Me.Panel7.Location = New System.Drawing.Point(460, 8)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(112, 400)
        Me.Panel7.TabIndex = 1
        '
        'T4Button6
        '
        Me.T4Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button6.Location = New System.Drawing.Point(8, 368)
        Me.T4Button6.Name = "T4Button6"
        Me.T4Button6.Size = New System.Drawing.Size(96, 24)
        Me.T4Button6.TabIndex = 28
        Me.T4Button6.Text = "&Cancel"
        '
        'T4Button5
        '
        Me.T4Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button5.Location = New System.Drawing.Point(8, 340)
        Me.T4Button5.Name = "T4Button5"
        Me.T4Button5.Size = New System.Drawing.Size(96, 24)
        Me.T4Button5.TabIndex = 27
        Me.T4Button5.Text = "&OK"
        '
        'T4Button4
        '
        Me.T4Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button4.Location = New System.Drawing.Point(8, 64)
        Me.T4Button4.Name = "T4Button4"
        Me.T4Button4.Size = New System.Drawing.Size(96, 24)
        Me.T4Button4.TabIndex = 26
        Me.T4Button4.Text = "&Delete Calendar"
        '
        'T4Button3
        '
        Me.T4Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button3.Location = New System.Drawing.Point(8, 36)
        Me.T4Button3.Name = "T4Button3"
        Me.T4Button3.Size = New System.Drawing.Size(96, 24)
        Me.T4Button3.TabIndex = 25
        Me.T4Button3.Text = "&Edit Calendar"
        '
        'T4Button2
        '
        Me.T4Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button2.Location = New System.Drawing.Point(8, 8)
        Me.T4Button2.Name = "T4Button2"
        Me.T4Button2.Size = New System.Drawing.Size(96, 24)
        Me.T4Button2.TabIndex = 24
        Me.T4Button2.Text = "Create Cale&ndar"
        '
        'T4Panel1
        '
        Me.T4Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T4Panel1.Controls.Add(Me.T4Label21)
        Me.T4Panel1.Controls.Add(Me.T4ComboBox13)
        Me.T4Panel1.Controls.Add(Me.T4ComboBox14)
        Me.T4Panel1.Controls.Add(Me.T4ComboBox12)
        Me.T4Panel1.Controls.Add(Me.T4ComboBox3)
        Me.T4Panel1.Controls.Add(Me.T4Label18)
        Me.T4Panel1.Controls.Add(Me.T4Label17)
        Me.T4Panel1.Controls.Add(Me.T4Label16)
        Me.T4Panel1.Controls.Add(Me.T4Label15)
        Me.T4Panel1.Controls.Add(Me.T4Label14)
        Me.T4Panel1.Controls.Add(Me.T4Label20)
        Me.T4Panel1.Controls.Add(Me.T4Label19)
        Me.T4Panel1.Controls.Add(Me.T4Label13)
        Me.T4Panel1.Controls.Add(Me.T4Label12)
        Me.T4Panel1.Controls.Add(Me.T4Label11)
        Me.T4Panel1.Controls.Add(Me.T4Label10)
        Me.T4Panel1.Controls.Add(Me.T4Label9)
        Me.T4Panel1.Controls.Add(Me.T4Label8)
        Me.T4Panel1.Controls.Add(Me.T4Label7)
        Me.T4Panel1.Controls.Add(Me.T4Label6)
        Me.T4Panel1.Controls.Add(Me.T4Label5)
        Me.T4Panel1.Controls.Add(Me.T4Label4)
        Me.T4Panel1.Controls.Add(Me.T4Label3)
        Me.T4Panel1.Controls.Add(Me.T4Label2)
        Me.T4Panel1.Controls.Add(Me.T4TextBox16)
        Me.T4Panel1.Controls.Add(Me.T4TextBox15)
        Me.T4Panel1.Controls.Add(Me.T4TextBox11)
        Me.T4Panel1.Controls.Add(Me.T4TextBox10)
        Me.T4Panel1.Controls.Add(Me.T4TextBox5)
        Me.T4Panel1.Controls.Add(Me.T4TextBox2)
        Me.T4Panel1.Controls.Add(Me.T4TextBox4)
        Me.T4Panel1.Controls.Add(Me.T4TextBox19)
        Me.T4Panel1.Controls.Add(Me.T4TextBox9)
        Me.T4Panel1.Controls.Add(Me.T4TextBox8)
        Me.T4Panel1.Controls.Add(Me.T4TextBox7)
        Me.T4Panel1.Controls.Add(Me.T4TextBox6)
        Me.T4Panel1.Controls.Add(Me.T4TextBox20)
        Me.T4Panel1.Controls.Add(Me.T4TextBox18)
        Me.T4Panel1.Controls.Add(Me.T4TextBox17)
        Me.T4Panel1.Controls.Add(Me.T4ListBox1)
        Me.T4Panel1.Controls.Add(Me.Label31)
        Me.T4Panel1.Controls.Add(Me.T4TextBox1)
        Me.T4Panel1.Controls.Add(Me.Label30)
        Me.T4Panel1.Controls.Add(Me.Label29)
        Me.T4Panel1.Controls.Add(Me.T4Button1)
        Me.T4Panel1.Controls.Add(Me.T4ComboBox1)
        Me.T4Panel1.Controls.Add(Me.T4Label1)
        Me.T4Panel1.Location = New System.Drawing.Point(8, 8)
        Me.T4Panel1.Name = "T4Panel1"
        Me.T4Panel1.Size = New System.Drawing.Size(444, 400)
        Me.T4Panel1.TabIndex = 0
        '
        'T4Label21
        '
        Me.T4Label21.Location = New System.Drawing.Point(128, 376)
        Me.T4Label21.Name = "T4Label21"
        Me.T4Label21.Size = New System.Drawing.Size(308, 16)
        Me.T4Label21.TabIndex = 53
        '
        'T4ComboBox13
        '
        Me.T4ComboBox13.BackColor = System.Drawing.SystemColors.Control
        Me.T4ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4ComboBox13.Location = New System.Drawing.Point(348, 128)
        Me.T4ComboBox13.Name = "T4ComboBox13"
        Me.T4ComboBox13.Size = New System.Drawing.Size(88, 21)
        Me.T4ComboBox13.TabIndex = 16
        '
        'T4ComboBox14
        '
        Me.T4ComboBox14.BackColor = System.Drawing.SystemColors.Control
        Me.T4ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4ComboBox14.Location = New System.Drawing.Point(348, 156)
        Me.T4ComboBox14.Name = "T4ComboBox14"
        Me.T4ComboBox14.Size = New System.Drawing.Size(88, 21)
        Me.T4ComboBox14.TabIndex = 17
        '
        'T4ComboBox12
        '
        Me.T4ComboBox12.BackColor = System.Drawing.SystemColors.Control
        Me.T4ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4ComboBox12.Location = New System.Drawing.Point(348, 100)
        Me.T4ComboBox12.Name = "T4ComboBox12"
        Me.T4ComboBox12.Size = New System.Drawing.Size(88, 21)
        Me.T4ComboBox12.TabIndex = 15
        '
        'T4ComboBox3
        '
        Me.T4ComboBox3.BackColor = System.Drawing.SystemColors.Control
        Me.T4ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4ComboBox3.Location = New System.Drawing.Point(192, 72)
        Me.T4ComboBox3.Name = "T4ComboBox3"
        Me.T4ComboBox3.Size = New System.Drawing.Size(88, 21)
        Me.T4ComboBox3.TabIndex = 6
        '
        'T4Label18
        '
        Me.T4Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label18.Location = New System.Drawing.Point(272, 272)
        Me.T4Label18.Name = "T4Label18"
        Me.T4Label18.Size = New System.Drawing.Size(72, 16)
        Me.T4Label18.TabIndex = 46
        Me.T4Label18.Text = "Year Of Birth"
        Me.T4Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label17
        '
        Me.T4Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label17.Location = New System.Drawing.Point(284, 244)
        Me.T4Label17.Name = "T4Label17"
        Me.T4Label17.Size = New System.Drawing.Size(60, 16)
        Me.T4Label17.TabIndex = 45
        Me.T4Label17.Text = "Subject"
        Me.T4Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label16
        '
        Me.T4Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label16.Location = New System.Drawing.Point(284, 216)
        Me.T4Label16.Name = "T4Label16"
        Me.T4Label16.Size = New System.Drawing.Size(60, 16)
        Me.T4Label16.TabIndex = 44
        Me.T4Label16.Text = "StartTime"
        Me.T4Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label15
        '
        Me.T4Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label15.Location = New System.Drawing.Point(284, 188)
        Me.T4Label15.Name = "T4Label15"
        Me.T4Label15.Size = New System.Drawing.Size(60, 16)
        Me.T4Label15.TabIndex = 43
        Me.T4Label15.Text = "StartDate"
        Me.T4Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label14
        '
        Me.T4Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label14.Location = New System.Drawing.Point(284, 160)
        Me.T4Label14.Name = "T4Label14"
        Me.T4Label14.Size = New System.Drawing.Size(60, 16)
        Me.T4Label14.TabIndex = 42
        Me.T4Label14.Text = "Secrecy"
        Me.T4Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label20
        '
        Me.T4Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label20.Location = New System.Drawing.Point(128, 328)
        Me.T4Label20.Name = "T4Label20"
        Me.T4Label20.Size = New System.Drawing.Size(72, 16)
        Me.T4Label20.TabIndex = 41
        Me.T4Label20.Text = "ReminderNote"
        Me.T4Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label19
        '
        Me.T4Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label19.Location = New System.Drawing.Point(128, 300)
        Me.T4Label19.Name = "T4Label19"
        Me.T4Label19.Size = New System.Drawing.Size(72, 16)
        Me.T4Label19.TabIndex = 40
        Me.T4Label19.Text = "ReminderDate"
        Me.T4Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label13
        '
        Me.T4Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label13.Location = New System.Drawing.Point(284, 132)
        Me.T4Label13.Name = "T4Label13"
        Me.T4Label13.Size = New System.Drawing.Size(60, 16)
        Me.T4Label13.TabIndex = 39
        Me.T4Label13.Text = "Recurrence"
        Me.T4Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label12
        '
        Me.T4Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label12.Location = New System.Drawing.Point(284, 104)
        Me.T4Label12.Name = "T4Label12"
        Me.T4Label12.Size = New System.Drawing.Size(60, 16)
        Me.T4Label12.TabIndex = 38
        Me.T4Label12.Text = "Priority"
        Me.T4Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label11
        '
        Me.T4Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label11.Location = New System.Drawing.Point(284, 76)
        Me.T4Label11.Name = "T4Label11"
        Me.T4Label11.Size = New System.Drawing.Size(60, 16)
        Me.T4Label11.TabIndex = 37
        Me.T4Label11.Text = "Number"
        Me.T4Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label10
        '
        Me.T4Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label10.Location = New System.Drawing.Point(284, 48)
        Me.T4Label10.Name = "T4Label10"
        Me.T4Label10.Size = New System.Drawing.Size(60, 16)
        Me.T4Label10.TabIndex = 36
        Me.T4Label10.Text = "Name"
        Me.T4Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label9
        '
        Me.T4Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label9.Location = New System.Drawing.Point(128, 244)
        Me.T4Label9.Name = "T4Label9"
        Me.T4Label9.Size = New System.Drawing.Size(60, 16)
        Me.T4Label9.TabIndex = 35
        Me.T4Label9.Text = "Message"
        Me.T4Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label8
        '
        Me.T4Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label8.Location = New System.Drawing.Point(128, 216)
        Me.T4Label8.Name = "T4Label8"
        Me.T4Label8.Size = New System.Drawing.Size(60, 16)
        Me.T4Label8.TabIndex = 34
        Me.T4Label8.Text = "Location"
        Me.T4Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label7
        '
        Me.T4Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label7.Location = New System.Drawing.Point(128, 188)
        Me.T4Label7.Name = "T4Label7"
        Me.T4Label7.Size = New System.Drawing.Size(60, 16)
        Me.T4Label7.TabIndex = 33
        Me.T4Label7.Text = "EndTime"
        Me.T4Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label6
        '
        Me.T4Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label6.Location = New System.Drawing.Point(128, 160)
        Me.T4Label6.Name = "T4Label6"
        Me.T4Label6.Size = New System.Drawing.Size(60, 16)
        Me.T4Label6.TabIndex = 32
        Me.T4Label6.Text = "EndDate"
        Me.T4Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label5
        '
        Me.T4Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label5.Location = New System.Drawing.Point(128, 132)
        Me.T4Label5.Name = "T4Label5"
        Me.T4Label5.Size = New System.Drawing.Size(60, 16)
        Me.T4Label5.TabIndex = 31
        Me.T4Label5.Text = "Birthday"
        Me.T4Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label4
        '
        Me.T4Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label4.Location = New System.Drawing.Point(128, 104)
        Me.T4Label4.Name = "T4Label4"
        Me.T4Label4.Size = New System.Drawing.Size(60, 16)
        Me.T4Label4.TabIndex = 30
        Me.T4Label4.Text = "CallDate"
        Me.T4Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label3
        '
        Me.T4Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label3.Location = New System.Drawing.Point(128, 76)
        Me.T4Label3.Name = "T4Label3"
        Me.T4Label3.Size = New System.Drawing.Size(60, 16)
        Me.T4Label3.TabIndex = 29
        Me.T4Label3.Text = "AlarmType"
        Me.T4Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Label2
        '
        Me.T4Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Label2.Location = New System.Drawing.Point(128, 48)
        Me.T4Label2.Name = "T4Label2"
        Me.T4Label2.Size = New System.Drawing.Size(60, 16)
        Me.T4Label2.TabIndex = 28
        Me.T4Label2.Text = "AlarmTime"
        Me.T4Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4TextBox16
        '
        Me.T4TextBox16.Location = New System.Drawing.Point(348, 212)
        Me.T4TextBox16.Name = "T4TextBox16"
        Me.T4TextBox16.ReadOnly = True
        Me.T4TextBox16.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox16.TabIndex = 19
        Me.T4TextBox16.Text = ""
        '
        'T4TextBox15
        '
        Me.T4TextBox15.Location = New System.Drawing.Point(348, 184)
        Me.T4TextBox15.Name = "T4TextBox15"
        Me.T4TextBox15.ReadOnly = True
        Me.T4TextBox15.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox15.TabIndex = 18
        Me.T4TextBox15.Text = ""
        '
        'T4TextBox11
        '
        Me.T4TextBox11.Location = New System.Drawing.Point(348, 72)
        Me.T4TextBox11.Name = "T4TextBox11"
        Me.T4TextBox11.ReadOnly = True
        Me.T4TextBox11.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox11.TabIndex = 14
        Me.T4TextBox11.Text = ""
        '
        'T4TextBox10
        '
        Me.T4TextBox10.Location = New System.Drawing.Point(348, 44)
        Me.T4TextBox10.Name = "T4TextBox10"
        Me.T4TextBox10.ReadOnly = True
        Me.T4TextBox10.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox10.TabIndex = 13
        Me.T4TextBox10.Text = ""
        '
        'T4TextBox5
        '
        Me.T4TextBox5.Location = New System.Drawing.Point(192, 128)
        Me.T4TextBox5.Name = "T4TextBox5"
        Me.T4TextBox5.ReadOnly = True
        Me.T4TextBox5.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox5.TabIndex = 8
        Me.T4TextBox5.Text = ""
        '
        'T4TextBox2
        '
        Me.T4TextBox2.Location = New System.Drawing.Point(192, 44)
        Me.T4TextBox2.Name = "T4TextBox2"
        Me.T4TextBox2.ReadOnly = True
        Me.T4TextBox2.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox2.TabIndex = 5
        Me.T4TextBox2.Text = ""
        '
        'T4TextBox4
        '
        Me.T4TextBox4.Location = New System.Drawing.Point(192, 100)
        Me.T4TextBox4.Name = "T4TextBox4"
        Me.T4TextBox4.ReadOnly = True
        Me.T4TextBox4.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox4.TabIndex = 7
        Me.T4TextBox4.Text = ""
        '
        'T4TextBox19
        '
        Me.T4TextBox19.Location = New System.Drawing.Point(204, 296)
        Me.T4TextBox19.Name = "T4TextBox19"
        Me.T4TextBox19.ReadOnly = True
        Me.T4TextBox19.Size = New System.Drawing.Size(232, 21)
        Me.T4TextBox19.TabIndex = 22
        Me.T4TextBox19.Text = ""
        '
        'T4TextBox9
        '
        Me.T4TextBox9.Location = New System.Drawing.Point(192, 240)
        Me.T4TextBox9.Name = "T4TextBox9"
        Me.T4TextBox9.ReadOnly = True
        Me.T4TextBox9.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox9.TabIndex = 12
        Me.T4TextBox9.Text = ""
        '
        'T4TextBox8
        '
        Me.T4TextBox8.Location = New System.Drawing.Point(192, 212)
        Me.T4TextBox8.Name = "T4TextBox8"
        Me.T4TextBox8.ReadOnly = True
        Me.T4TextBox8.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox8.TabIndex = 11
        Me.T4TextBox8.Text = ""
        '
        'T4TextBox7
        '
        Me.T4TextBox7.Location = New System.Drawing.Point(192, 184)
        Me.T4TextBox7.Name = "T4TextBox7"
        Me.T4TextBox7.ReadOnly = True
        Me.T4TextBox7.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox7.TabIndex = 10
        Me.T4TextBox7.Text = ""
        '
        'T4TextBox6
        '
        Me.T4TextBox6.Location = New System.Drawing.Point(192, 156)
        Me.T4TextBox6.Name = "T4TextBox6"
        Me.T4TextBox6.ReadOnly = True
        Me.T4TextBox6.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox6.TabIndex = 9
        Me.T4TextBox6.Text = ""
        '
        'T4TextBox20
        '
        Me.T4TextBox20.Location = New System.Drawing.Point(204, 324)
        Me.T4TextBox20.Name = "T4TextBox20"
        Me.T4TextBox20.ReadOnly = True
        Me.T4TextBox20.Size = New System.Drawing.Size(232, 21)
        Me.T4TextBox20.TabIndex = 23
        Me.T4TextBox20.Text = ""
        '
        'T4TextBox18
        '
        Me.T4TextBox18.Location = New System.Drawing.Point(348, 268)
        Me.T4TextBox18.Name = "T4TextBox18"
        Me.T4TextBox18.ReadOnly = True
        Me.T4TextBox18.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox18.TabIndex = 21
        Me.T4TextBox18.Text = ""
        '
        'T4TextBox17
        '
        Me.T4TextBox17.Location = New System.Drawing.Point(348, 240)
        Me.T4TextBox17.Name = "T4TextBox17"
        Me.T4TextBox17.ReadOnly = True
        Me.T4TextBox17.Size = New System.Drawing.Size(88, 21)
        Me.T4TextBox17.TabIndex = 20
        Me.T4TextBox17.Text = ""
        '
        'T4ListBox1
        '
        Me.T4ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.T4ListBox1.Name = "T4ListBox1"
        Me.T4ListBox1.Size = New System.Drawing.Size(116, 342)
        Me.T4ListBox1.TabIndex = 3
        '
        'Label31
        '
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(352, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 16)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Index:"
        '
        'T4TextBox1
        '
        Me.T4TextBox1.Location = New System.Drawing.Point(384, 8)
        Me.T4TextBox1.Name = "T4TextBox1"
        Me.T4TextBox1.ReadOnly = True
        Me.T4TextBox1.Size = New System.Drawing.Size(52, 21)
        Me.T4TextBox1.TabIndex = 2
        Me.T4TextBox1.Text = ""
        '
        'Label30
        '
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(8, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 16)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "List:"
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Location = New System.Drawing.Point(136, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(76, 16)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Calendar Type:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T4Button1
        '
        Me.T4Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T4Button1.Location = New System.Drawing.Point(8, 368)
        Me.T4Button1.Name = "T4Button1"
        Me.T4Button1.Size = New System.Drawing.Size(116, 24)
        Me.T4Button1.TabIndex = 4
        Me.T4Button1.Text = "&Refresh"
        '
        'T4ComboBox1
        '
        Me.T4ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T4ComboBox1.Items.AddRange(New Object() {"Birthday", "CallTo", "Meeting", "Memo", "Reminder"})
        Me.T4ComboBox1.Location = New System.Drawing.Point(212, 8)
        Me.T4ComboBox1.Name = "T4ComboBox1"
        Me.T4ComboBox1.Size = New System.Drawing.Size(136, 21)
        Me.T4ComboBox1.TabIndex = 1
        '
        'T4Label1
        '
        Me.T4Label1.Location = New System.Drawing.Point(28, 8)
        Me.T4Label1.Name = "T4Label1"
        Me.T4Label1.Size = New System.Drawing.Size(96, 16)
        Me.T4Label1.TabIndex = 52
        Me.T4Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel8)
        Me.TabPage5.Controls.Add(Me.Panel6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(580, 414)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Task"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.T5Button6)
        Me.Panel8.Controls.Add(Me.T5Button5)
        Me.Panel8.Controls.Add(Me.T5Button4)
        Me.Panel8.Controls.Add(Me.T5Button3)
        Me.Panel8.Controls.Add(Me.T5Button2)
        Me.Panel8.Location = New System.Drawing.Point(460, 8)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(112, 400)
        Me.Panel8.TabIndex = 1
        '
        'T5Button6
        '
        Me.T5Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button6.Location = New System.Drawing.Point(8, 368)
        Me.T5Button6.Name = "T5Button6"
        Me.T5Button6.Size = New System.Drawing.Size(96, 24)
        Me.T5Button6.TabIndex = 4
        Me.T5Button6.Text = "&Cancel"
        '
        'T5Button5
        '
        Me.T5Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button5.Location = New System.Drawing.Point(8, 340)
        Me.T5Button5.Name = "T5Button5"
        Me.T5Button5.Size = New System.Drawing.Size(96, 24)
        Me.T5Button5.TabIndex = 3
        Me.T5Button5.Text = "&OK"
        '
        'T5Button4
        '
        Me.T5Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button4.Location = New System.Drawing.Point(8, 64)
        Me.T5Button4.Name = "T5Button4"
        Me.T5Button4.Size = New System.Drawing.Size(96, 24)
        Me.T5Button4.TabIndex = 2
        Me.T5Button4.Text = "&Delete ToDo"
        '
        'T5Button3
        '
        Me.T5Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button3.Location = New System.Drawing.Point(8, 36)
        Me.T5Button3.Name = "T5Button3"
        Me.T5Button3.Size = New System.Drawing.Size(96, 24)
        Me.T5Button3.TabIndex = 1
        Me.T5Button3.Text = "&Edit ToDo"
        '
        'T5Button2
        '
        Me.T5Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button2.Location = New System.Drawing.Point(8, 8)
        Me.T5Button2.Name = "T5Button2"
        Me.T5Button2.Size = New System.Drawing.Size(96, 24)
        Me.T5Button2.TabIndex = 0
        Me.T5Button2.Text = "Create &ToDo"
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.T5ComboBox1)
        Me.Panel6.Controls.Add(Me.Label36)
        Me.Panel6.Controls.Add(Me.T5TextBox2)
        Me.Panel6.Controls.Add(Me.T5TextBox1)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.Label34)
        Me.Panel6.Controls.Add(Me.T5Button1)
        Me.Panel6.Controls.Add(Me.T5Label1)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.T5ListBox1)
        Me.Panel6.Location = New System.Drawing.Point(8, 8)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(444, 400)
        Me.Panel6.TabIndex = 0
        '
        'T5ComboBox1
        '
        Me.T5ComboBox1.BackColor = System.Drawing.SystemColors.Control
        Me.T5ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.T5ComboBox1.Location = New System.Drawing.Point(248, 108)
        Me.T5ComboBox1.Name = "T5ComboBox1"
        Me.T5ComboBox1.Size = New System.Drawing.Size(168, 21)
        Me.T5ComboBox1.TabIndex = 10
        '
        'Label36
        '
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(156, 112)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 16)
        Me.Label36.TabIndex = 9
        Me.Label36.Text = "Priority"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T5TextBox2
        '
        Me.T5TextBox2.Location = New System.Drawing.Point(248, 68)
        Me.T5TextBox2.Name = "T5TextBox2"
        Me.T5TextBox2.ReadOnly = True
        Me.T5TextBox2.Size = New System.Drawing.Size(168, 21)
        Me.T5TextBox2.TabIndex = 7
        Me.T5TextBox2.Text = ""
        '
        'T5TextBox1
        '
        Me.T5TextBox1.Location = New System.Drawing.Point(248, 28)
        Me.T5TextBox1.Name = "T5TextBox1"
        Me.T5TextBox1.ReadOnly = True
        Me.T5TextBox1.Size = New System.Drawing.Size(168, 21)
        Me.T5TextBox1.TabIndex = 6
        Me.T5TextBox1.Text = ""
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Location = New System.Drawing.Point(156, 72)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 16)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "Note"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(156, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 16)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "ID"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'T5Button1
        '
        Me.T5Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Button1.Location = New System.Drawing.Point(8, 368)
        Me.T5Button1.Name = "T5Button1"
        Me.T5Button1.Size = New System.Drawing.Size(116, 24)
        Me.T5Button1.TabIndex = 3
        Me.T5Button1.Text = "&Refresh"
        '
        'T5Label1
        '
        Me.T5Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.T5Label1.Location = New System.Drawing.Point(32, 8)
        Me.T5Label1.Name = "T5Label1"
        Me.T5Label1.Size = New System.Drawing.Size(92, 16)
        Me.T5Label1.TabIndex = 2
        Me.T5Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(8, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 16)
        Me.Label32.TabIndex = 1
        Me.Label32.Text = "List:"
        '
        'T5ListBox1
        '
        Me.T5ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.T5ListBox1.Name = "T5ListBox1"
        Me.T5ListBox1.Size = New System.Drawing.Size(116, 342)
        Me.T5ListBox1.TabIndex = 0
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(594, 448)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Text = OriginalTitle
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.T4Panel1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
