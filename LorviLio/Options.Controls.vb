' Declares the controls of the Options form as fields of this partial class: check boxes, combo
' boxes and labels, grouped by name prefix. Each field is declared WithEvents, so any handler in
' the class bound with a Handles clause follows whatever control is currently stored in that
' field. Option Strict Off allows late binding and implicit narrowing conversions throughout this
' part of the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ftregif
Imports ftregsp
Partial Public Class Options
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' None of these fields has an initializer, so each holds Nothing until a control is assigned
    ''' to it. Reading a property such as Checked before then raises a NullReferenceException.
    ''' </summary>
    Private WithEvents GPCheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents GPCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents GPComboBox1 As System.Windows.Forms.ComboBox
	''' <summary>
	''' The FM group holds one combo box, eleven check boxes and five labels. The fields are not
	''' declared in numeric order, but declaration order sets neither tab order nor layout.
	''' </summary>
	Private WithEvents FMComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents FMCheckBox11 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox10 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox9 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox8 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox7 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox6 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox5 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents FMCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents FMLabel1 As System.Windows.Forms.Label
    Private WithEvents FMLabel2 As System.Windows.Forms.Label
    Private WithEvents FMLabel5 As System.Windows.Forms.Label
    Private WithEvents FMLabel3 As System.Windows.Forms.Label
    Private WithEvents FMLabel4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The FCO group holds one combo box, fourteen check boxes numbered 1 to 14, and five labels.
    ''' </summary>
    Private WithEvents FCOComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents FCOCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents FCOLabel5 As System.Windows.Forms.Label
    Private WithEvents FCOLabel2 As System.Windows.Forms.Label
    Private WithEvents FCOLabel1 As System.Windows.Forms.Label
    Private WithEvents FCOLabel3 As System.Windows.Forms.Label
    Private WithEvents FCOLabel4 As System.Windows.Forms.Label
    Private WithEvents FCOCheckBox13 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox12 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox6 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox5 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox14 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox7 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox11 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox10 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox9 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox8 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents FCOCheckBox2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The FC group holds one combo box, six check boxes and five labels. Its labels are split
    ''' around the other controls, with 1 and 2 first and 3 to 5 last.
    ''' </summary>
    Private WithEvents FCLabel2 As System.Windows.Forms.Label
    Private WithEvents FCLabel1 As System.Windows.Forms.Label
    Private WithEvents FCComboBox1 As System.Windows.Forms.ComboBox
    Private WithEvents FCCheckBox6 As System.Windows.Forms.CheckBox
    Private WithEvents FCCheckBox5 As System.Windows.Forms.CheckBox
    Private WithEvents FCCheckBox4 As System.Windows.Forms.CheckBox
    Private WithEvents FCCheckBox3 As System.Windows.Forms.CheckBox
    Private WithEvents FCCheckBox2 As System.Windows.Forms.CheckBox
    Private WithEvents FCCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents FCLabel5 As System.Windows.Forms.Label
    Private WithEvents FCLabel3 As System.Windows.Forms.Label
    Private WithEvents FCLabel4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The FT group holds only labels 3 and 4 and a single combo box.
    ''' </summary>
    Private WithEvents FTLabel3 As System.Windows.Forms.Label
    Private WithEvents FTLabel4 As System.Windows.Forms.Label
    Private WithEvents FTComboBox1 As System.Windows.Forms.ComboBox
End Class
