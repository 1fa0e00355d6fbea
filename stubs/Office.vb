' Stand-in for the Office command bars (Microsoft.Office.Core): toolbars with buttons, popups and
' combo boxes, kept in memory. A button's Execute() raises its Click, which is how a host clicks it.
Namespace Microsoft.Office.Core

    Public Enum MsoBarPosition
        msoBarTop = 1
    End Enum

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlDropdown = 3
        msoControlPopup = 10
    End Enum

    Public Enum MsoButtonStyle
        msoButtonIconAndCaption = 3
    End Enum

    Public Enum MsoComboStyle
        msoComboLabel = 1
    End Enum

    ''' <summary>
    ''' The list behind every collection of these stand-ins (and of the Outlook one). Item counts from
    ''' 1 or takes a name; For Each walks a copy, so members may be added, moved or removed while a
    ''' loop runs.
    ''' </summary>
    Public MustInherit Class ItemList(Of T)
        Implements System.Collections.IEnumerable

        Friend ReadOnly list As New List(Of T)

        Public ReadOnly Property Count() As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return list.ToArray().GetEnumerator()
        End Function

        ''' <summary>
        ''' A number picks by position (from 1), a string by the name nameFor gives (case ignored,
        ''' outer spaces ignored). A missing member throws, as the Office collections do.
        ''' </summary>
        Protected Function byIndex(ByVal Index As Object, ByVal nameFor As Func(Of T, String)) As T
            If TypeOf Index Is String Then
                For Each m As T In list
                    If String.Equals(Trim(nameFor(m)), Trim(CStr(Index)), StringComparison.OrdinalIgnoreCase) Then Return m
                Next
            ElseIf CInt(Index) >= 1 And CInt(Index) <= list.Count Then
                Return list(CInt(Index) - 1)
            End If
            Throw New ArgumentException("The collection holds no member " & CStr(Index) & ".")
        End Function
    End Class

    Public Class CommandBars
        Inherits ItemList(Of CommandBar)

        Public Function Add(Optional ByVal Name As String = "", Optional ByVal Position As MsoBarPosition = MsoBarPosition.msoBarTop, Optional ByVal MenuBar As Boolean = False, Optional ByVal Temporary As Boolean = False) As CommandBar
            For Each b As CommandBar In list
                If String.Equals(b.Name, Name, StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("A command bar named " & Name & " already exists.")
            Next
            Dim bar As New CommandBar(Me, Name)
            list.Add(bar)
            Return bar
        End Function

        Public Function Item(ByVal Index As Object) As CommandBar
            Return byIndex(Index, Function(b) b.Name)
        End Function

        ''' <summary>
        ''' Not in Office: lets a host or a test find a control by its caption (outer spaces and case
        ''' ignored) on any of these bars or in their popups, to Execute it. Nothing when none.
        ''' </summary>
        Public Function FindControlByCaption(ByVal Caption As String) As CommandBarControl
            For Each b As CommandBar In list
                Dim c As CommandBarControl = b.Controls.findCaption(Caption)
                If Not c Is Nothing Then Return c
            Next
            Return Nothing
        End Function
    End Class

    Public Class CommandBar
        Private ReadOnly owner As CommandBars

        Public Property Name() As String
        ''' <summary>A new bar stays hidden until Visible is set.</summary>
        Public Property Visible() As Boolean
        Public ReadOnly Property Controls() As New CommandBarControls

        Friend Sub New(ByVal bars As CommandBars, ByVal barName As String)
            owner = bars
            Name = barName
        End Sub

        Public Sub Delete()
            owner.list.Remove(Me)
        End Sub
    End Class

    Public Class CommandBarControls
        Inherits ItemList(Of CommandBarControl)

        ''' <summary>The control goes last; Id, Parameter, Before and Temporary change nothing here.</summary>
        Public Function Add(Optional ByVal Type As MsoControlType = MsoControlType.msoControlButton, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
            Dim c As CommandBarControl
            Select Case Type
                Case MsoControlType.msoControlPopup
                    c = New CommandBarPopup
                Case MsoControlType.msoControlDropdown
                    c = New CommandBarComboBox
                Case Else
                    c = New CommandBarButton
            End Select
            list.Add(c)
            Return c
        End Function

        Public Function Item(ByVal Index As Object) As CommandBarControl
            Return byIndex(Index, Function(c) c.Caption)
        End Function

        Friend Function findCaption(ByVal Caption As String) As CommandBarControl
            For Each c As CommandBarControl In list
                If String.Equals(Trim(c.Caption), Trim(Caption), StringComparison.OrdinalIgnoreCase) Then Return c
                If TypeOf c Is CommandBarPopup Then
                    Dim inner As CommandBarControl = DirectCast(c, CommandBarPopup).Controls.findCaption(Caption)
                    If Not inner Is Nothing Then Return inner
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public MustInherit Class CommandBarControl
        Public Property Caption() As String = ""
        Public Property TooltipText() As String = ""
        Public Property Tag() As String = ""
        Public Property BeginGroup() As Boolean
        Public Property Enabled() As Boolean = True
        Public Property Width() As Integer

        ''' <summary>
        ''' Clicks the control; a disabled one cannot be clicked. Only a button reacts (its Click).
        ''' </summary>
        Public Overridable Sub Execute()
            If Not Enabled Then Throw New InvalidOperationException("The control " & Trim(Caption) & " is disabled.")
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl

        Public Property Style() As MsoButtonStyle
        Public Property FaceId() As Integer
        ''' <summary>The face PasteFace took from the clipboard.</summary>
        Public Property Picture() As System.Drawing.Image

        ''' <summary>
        ''' Takes the picture on the clipboard as the button's face. Mono's X11 clipboard gives no
        ''' picture back, so there the face stays Nothing rather than failing the caller.
        ''' </summary>
        Public Sub PasteFace()
            Picture = System.Windows.Forms.Clipboard.GetImage()
        End Sub

        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        ''' <summary>Every button made, so that a click reaches the buttons that share its Tag.</summary>
        Private Shared ReadOnly made As New List(Of WeakReference)

        Public Sub New()
            made.Add(New WeakReference(Me))
        End Sub

        ''' <summary>
        ''' As in Office, a click raises Click on this button and on every other one with the same
        ''' (non-empty) Tag, each passing itself as Ctrl.
        ''' </summary>
        Public Overrides Sub Execute()
            MyBase.Execute()
            Dim cancelDefault As Boolean = False
            For Each b As CommandBarButton In sharingTag()
                b.raiseClick(cancelDefault)
            Next
        End Sub

        Private Sub raiseClick(ByRef cancelDefault As Boolean)
            RaiseEvent Click(Me, cancelDefault)
        End Sub

        Private Function sharingTag() As List(Of CommandBarButton)
            Dim found As New List(Of CommandBarButton)
            made.RemoveAll(Function(w) Not w.IsAlive)
            For Each w As WeakReference In made.ToArray()
                Dim b As CommandBarButton = TryCast(w.Target, CommandBarButton)
                If b Is Me OrElse (b IsNot Nothing AndAlso Tag <> "" AndAlso b.Tag = Tag) Then found.Add(b)
            Next
            Return found
        End Function
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl

        Public ReadOnly Property Controls() As New CommandBarControls
    End Class

    ''' <summary>
    ''' The list counts from 1; ListIndex 0 means nothing is selected. Text is the selected entry.
    ''' </summary>
    Public Class CommandBarComboBox
        Inherits CommandBarControl

        Private ReadOnly entries As New List(Of String)
        Private selected As Integer

        Public Property Style() As MsoComboStyle

        Public Sub Clear()
            entries.Clear()
            selected = 0
        End Sub

        Public Sub AddItem(ByVal Text As String)
            entries.Add(Text)
        End Sub

        Public Property ListIndex() As Integer
            Get
                Return selected
            End Get
            Set(ByVal Value As Integer)
                If Value < 0 Or Value > entries.Count Then Throw New ArgumentOutOfRangeException("ListIndex")
                selected = Value
            End Set
        End Property

        Public ReadOnly Property Text() As String
            Get
                If selected = 0 Then Return ""
                Return entries(selected - 1)
            End Get
        End Property
    End Class

End Namespace
