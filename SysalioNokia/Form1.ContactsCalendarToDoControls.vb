' Declares the panels, buttons, labels, list box, text boxes and combo boxes of this part of the
' window as private WithEvents fields of the form, grouped by the name prefixes T3, T4 and T5
' alongside unprefixed labels and panels. Partial merges these declarations with the rest of
' Form1's code into a single class, so any part of that class can reach the fields and bind
' handlers to them. Inheriting Form makes the class a Windows Forms window. No control is created
' here, so each field holds Nothing until some code assigns it.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in Form1 attach through a Handles clause. When a new
    ''' control object is assigned to the field, those handlers move from the old object to the new
    ''' one automatically.
    ''' </summary>
    Private WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Declaration order has no effect on where a control appears or on its tab order; those come
    ''' from properties set on each control.
    ''' </summary>
    Private WithEvents T3Button4 As System.Windows.Forms.Button
    Private WithEvents T3Button3 As System.Windows.Forms.Button
    Private WithEvents T3Button5 As System.Windows.Forms.Button
    Private WithEvents T3Button6 As System.Windows.Forms.Button
    Private WithEvents Label25 As System.Windows.Forms.Label

    Private WithEvents T4ComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents T4Button1 As System.Windows.Forms.Button
    Private WithEvents Label30 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because the field is Private, only code inside Form1 can reach this list box and its
    ''' neighbours, so other classes must go through the form's own members to read or change them.
    ''' </summary>
    Private WithEvents T4ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents T4TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents Panel7 As System.Windows.Forms.Panel
    Private WithEvents T4Button2 As System.Windows.Forms.Button
    Private WithEvents T4Button3 As System.Windows.Forms.Button
    Private WithEvents T4Button4 As System.Windows.Forms.Button
    Private WithEvents T4Button5 As System.Windows.Forms.Button
    Private WithEvents T4Button6 As System.Windows.Forms.Button
    Private WithEvents T4Label18 As System.Windows.Forms.Label
    Private WithEvents T4Label17 As System.Windows.Forms.Label
    Private WithEvents T4Label16 As System.Windows.Forms.Label
    Private WithEvents T4Label15 As System.Windows.Forms.Label
    Private WithEvents T4Label14 As System.Windows.Forms.Label
    Private WithEvents T4Label20 As System.Windows.Forms.Label
    Private WithEvents T4Label19 As System.Windows.Forms.Label
    Private WithEvents T4Label13 As System.Windows.Forms.Label
    Private WithEvents T4Label12 As System.Windows.Forms.Label
    Private WithEvents T4Label11 As System.Windows.Forms.Label
    Private WithEvents T4Label10 As System.Windows.Forms.Label
    Private WithEvents T4Label9 As System.Windows.Forms.Label
    Private WithEvents T4Label8 As System.Windows.Forms.Label
    Private WithEvents T4Label7 As System.Windows.Forms.Label
    Private WithEvents T4Label6 As System.Windows.Forms.Label
    Private WithEvents T4Label5 As System.Windows.Forms.Label
    Private WithEvents T4Label4 As System.Windows.Forms.Label
    Private WithEvents T4Label3 As System.Windows.Forms.Label
    Private WithEvents T4Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The text box numbers are neither sorted nor contiguous, so refer to each text box by its
    ''' exact name rather than assuming a sequence.
    ''' </summary>
    Private WithEvents T4TextBox16 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox15 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox11 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox10 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox5 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox2 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox4 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox19 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox9 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox8 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox7 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox6 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox20 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox18 As System.Windows.Forms.TextBox
    Private WithEvents T4TextBox17 As System.Windows.Forms.TextBox
    Private WithEvents T4Panel1 As System.Windows.Forms.Panel
    Private WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' The combo box numbers also jump (1, 3, 12, 13, 14), so a loop over consecutive names would
    ''' hit fields that are not declared here.
    ''' </summary>
    Private WithEvents T4ComboBox3 As System.Windows.Forms.ComboBox
    Private WithEvents T4ComboBox12 As System.Windows.Forms.ComboBox
    Private WithEvents T4ComboBox14 As System.Windows.Forms.ComboBox
    Private WithEvents T4ComboBox13 As System.Windows.Forms.ComboBox
    Private WithEvents T4Label21 As System.Windows.Forms.Label
    Private WithEvents T4Label1 As System.Windows.Forms.Label
    Private WithEvents Panel6 As System.Windows.Forms.Panel
    Private WithEvents Label32 As System.Windows.Forms.Label
    Private WithEvents Panel8 As System.Windows.Forms.Panel
    Private WithEvents Label34 As System.Windows.Forms.Label
    Private WithEvents Label35 As System.Windows.Forms.Label
    Private WithEvents Label36 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Handles clause that names any of these T5 buttons compiles only because the field is
    ''' declared WithEvents. Removing that keyword breaks every such clause.
    ''' </summary>
    Private WithEvents T5Button6 As System.Windows.Forms.Button

    Private WithEvents T5Button5 As System.Windows.Forms.Button
    Private WithEvents T5Button4 As System.Windows.Forms.Button
    Private WithEvents T5Button3 As System.Windows.Forms.Button
    Private WithEvents T5Button2 As System.Windows.Forms.Button
    Private WithEvents T5Button1 As System.Windows.Forms.Button

#End Region

End Class
