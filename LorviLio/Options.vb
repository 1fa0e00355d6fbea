' Defines a Windows Forms window whose labels, text boxes, buttons, panels and tree view are held
' in WithEvents fields, so handlers that name these fields in a Handles clause are wired up
' automatically. The constructor calls InitializeComponent to build the controls, and Dispose
' releases the components container before the base form cleans up.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If a WithEvents field is reassigned, its handlers are detached from the old control and
    ''' attached to the new one.
    ''' </summary>
    Private WithEvents GPCheckBox1 As System.Windows.Forms.CheckBox
    Private WithEvents GPLabel6 As System.Windows.Forms.Label
    Private WithEvents GPLabel4 As System.Windows.Forms.Label
    Private WithEvents GPLabel5 As System.Windows.Forms.Label
    Private WithEvents GPLabel3 As System.Windows.Forms.Label
    Private WithEvents GPLabel2 As System.Windows.Forms.Label
    Private WithEvents GPLabel1 As System.Windows.Forms.Label
    Private WithEvents TreeView1 As System.Windows.Forms.TreeView
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents GCILabel4 As System.Windows.Forms.Label
    Private WithEvents GCILabel3 As System.Windows.Forms.Label
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents GCILabel5 As System.Windows.Forms.Label
    Private WithEvents GCILabel6 As System.Windows.Forms.Label
    Private WithEvents Button2 As System.Windows.Forms.Button
    Private WithEvents GCILabel7 As System.Windows.Forms.Label
    Private WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents GCITextBox1 As System.Windows.Forms.TextBox
    Private WithEvents GCITextBox2 As System.Windows.Forms.TextBox
    Private WithEvents GCITextbox3 As System.Windows.Forms.TextBox
    Private WithEvents GCILabel1 As System.Windows.Forms.Label
    Private WithEvents GCILabel2 As System.Windows.Forms.Label
    Private WithEvents FTPanel1 As System.Windows.Forms.Panel
    Private WithEvents FCOPanel1 As System.Windows.Forms.Panel
    Private WithEvents FMPanel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These label fields are Friend rather than Private, so other code in the same assembly can
    ''' read or change them directly.
    ''' </summary>
    Friend WithEvents FTLabel5 As System.Windows.Forms.Label
    Friend WithEvents FTLabel2 As System.Windows.Forms.Label
    Friend WithEvents FTLabel1 As System.Windows.Forms.Label
    Friend WithEvents PLabel3 As System.Windows.Forms.Label
    Friend WithEvents PLabel4 As System.Windows.Forms.Label
    Friend WithEvents PLabel2 As System.Windows.Forms.Label
    Friend WithEvents PLabel1 As System.Windows.Forms.Label
    Friend WithEvents FMNLabel5 As System.Windows.Forms.Label
    Friend WithEvents FMNLabel3 As System.Windows.Forms.Label
    Friend WithEvents FMNLabel4 As System.Windows.Forms.Label
    Friend WithEvents FMNLabel2 As System.Windows.Forms.Label
    Friend WithEvents FMNLabel1 As System.Windows.Forms.Label
    Friend WithEvents PLabel5 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent must run before anything uses the control fields, because they have no
    ''' initializers and stay Nothing until assigned.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose (disposing True), not from the
        ' finalizer. The container may be Nothing if it was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whatever the value of disposing, so the form's own handle and child
        ' controls are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
