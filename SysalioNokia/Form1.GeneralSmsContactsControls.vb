' Declares, as private fields of Form1, the labels, text boxes, list boxes, combo box, buttons,
' panels and context menu the form uses, grouped by the name prefixes T1, T2 and T3. Every field
' is WithEvents, so a Form1 method with a Handles clause naming one of them is attached to
' whatever instance the field holds at the time. The fields start as Nothing and must be created
' and assigned before code reads their properties.
Imports Microsoft.VisualBasic
Imports System
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    Private WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Private fields are reachable from every partial part of Form1 but from no other class.
    ''' </summary>
    Private WithEvents T1TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents T1TextBox2 As System.Windows.Forms.TextBox
    Private WithEvents T1TextBox3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A control whose parent is one of these panels moves, shows and hides with that panel.
    ''' </summary>
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' A handler for this combo box's SelectedIndexChanged event needs the field to stay
    ''' WithEvents.
    ''' </summary>
    Private WithEvents T2ComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents T2TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents T2Button1 As System.Windows.Forms.Button
    Private WithEvents T2TextBox4 As System.Windows.Forms.TextBox
    Private WithEvents T2TextBox3 As System.Windows.Forms.TextBox
    Private WithEvents T2TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, so code that reads the chosen item must check
    ''' for that first.
    ''' </summary>
    Private WithEvents T2ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents T2Label1 As System.Windows.Forms.Label
    Private WithEvents T2TextBox5 As System.Windows.Forms.TextBox
    Private WithEvents T2Button3 As System.Windows.Forms.Button
    Private WithEvents T2Button4 As System.Windows.Forms.Button
    Private WithEvents T2Button2 As System.Windows.Forms.Button
    Private WithEvents T2Button5 As System.Windows.Forms.Button
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents T2TextBox6 As System.Windows.Forms.TextBox
    Private WithEvents T2TextBox7 As System.Windows.Forms.TextBox
    Private WithEvents T2TextBox8 As System.Windows.Forms.TextBox
    Private WithEvents T2Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu1 only appears once it is assigned to a control's ContextMenu property, and
    ''' MenuItem1 raises Click when it is picked from that menu.
    ''' </summary>
    Private WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Private WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents T3Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like T2ListBox1, this list reports -1 as its SelectedIndex when it has no selection.
    ''' </summary>
    Private WithEvents T3ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents Label17 As System.Windows.Forms.Label
    Private WithEvents Label18 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label21 As System.Windows.Forms.Label
    Private WithEvents Label22 As System.Windows.Forms.Label
    Private WithEvents Label23 As System.Windows.Forms.Label
    Private WithEvents Label24 As System.Windows.Forms.Label
    Private WithEvents Label26 As System.Windows.Forms.Label
    Private WithEvents Label27 As System.Windows.Forms.Label
    Private WithEvents Label28 As System.Windows.Forms.Label
    ''' <summary>
    ''' The declaration order of the T3 text boxes does not set their layout or tab order; Location
    ''' and TabIndex do.
    ''' </summary>
    Private WithEvents T3TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox2 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox4 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox3 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox8 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox7 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox6 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox5 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox14 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox13 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox12 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox11 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox10 As System.Windows.Forms.TextBox
    Private WithEvents T3TextBox9 As System.Windows.Forms.TextBox
    Private WithEvents T3Button2 As System.Windows.Forms.Button
    Private WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' If this field is assigned a new button, handlers bound through Handles T3Button1.Click move
    ''' to the new instance.
    ''' </summary>
    Private WithEvents T3Button1 As System.Windows.Forms.Button
#End Region

End Class
