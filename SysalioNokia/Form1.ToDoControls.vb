' Declares list box, text box and label fields on the form as WithEvents, so methods of the class
' can bind to their events through Handles clauses.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports MyInterop
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Being Private, these controls are reachable only from code inside Form1, including its other
    ''' partial files.
    ''' </summary>
    Private WithEvents T5ListBox1 As System.Windows.Forms.ListBox
    Private WithEvents T5TextBox2 As System.Windows.Forms.TextBox
    Private WithEvents T5TextBox1 As System.Windows.Forms.TextBox
    Private WithEvents T5Label1 As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents T2TextBox9 As System.Windows.Forms.TextBox
#End Region
End Class
