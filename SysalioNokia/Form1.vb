' Holds the phone and SMS components plus arrays of folder, SMS, contact, calendar and to-do data
' for a tabbed form. The constructor creates both components before the designer builds the
' controls. Dispose always clears every one of these references first, then disposes the
' designer's component container.
Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    Private Const OriginalTitle As String = "SysalioNokia"
    Private Const WaitTitle As String = "SysalioNokia - Please Wait..."

#Region " Temporary arrays for holding GSM data "

    Private folderIDs() As Byte
    Private smsIDs() As String

    Private contacts As PhonebookAdapterDS3.IContact2()
    Private contactMode As Integer = 0
    Private prevListIndex As Integer = 0

    Private calendar() As Object
    Private calendarIndices(), calendarMode, prevCalnListIndex As Integer
    Private todo() As NokiaCLCalendar.ITODONote
    Private todoIndices(), todoMode, prevToDoListIndex As Integer
#End Region

#End Region

#Region " Constructors and Initialiser functions "

    ''' <summary>
    ''' WithEvents lets handlers bound with Handles receive this object's events once it is
    ''' assigned.
    ''' </summary>
    Private WithEvents ftnphone As SysalioNokiaPhone
    Private WithEvents ftnsms As SysalioNokiaSMS

    Private Sub initialise()
        ' Called before InitializeComponent, so the controls are created with visual styles
        ' already enabled.
        Application.EnableVisualStyles()

        '''''''''''''''''''''''''' initialise Phone Components ''''''''''''''''''''''''''''''''
        ftnphone = New SysalioNokiaPhone
        '''''''''''''''''''''''''' initialise SMS Storage Components ''''''''''''''''''''''''''
        ftnsms = New SysalioNokiaSMS

    End Sub
    ''' <summary>
    ''' Setting the WithEvents fields to Nothing also detaches their event handlers.
    ''' </summary>
    Private Sub cleanup()
        ftnphone = Nothing
        ftnsms = Nothing

        folderIDs = Nothing
        smsIDs = Nothing

        contacts = Nothing

        calendar = Nothing

        calendarIndices = Nothing

        todo = Nothing

        todoIndices = Nothing

    End Sub

    Public Sub New()
        MyBase.New()

        ' Must stay ahead of InitializeComponent so both components exist before the controls are
        ' built.
        initialise()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Runs whether disposing is True or False, unlike the container disposal below.
        cleanup()
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Locals "
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents TabPage5 As System.Windows.Forms.TabPage
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label

#End Region

#Region " Controls "
    Friend WithEvents T5ComboBox1 As System.Windows.Forms.ComboBox
#End Region

End Class
