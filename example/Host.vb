' The example host: plays Outlook's part for the LorviLio add-in, and nothing more. It creates the
' stand-in Outlook (stubs/), loads the real add-in (Connect) and takes typed commands, one a line,
' that do in "Outlook" what a user does there: click toolbar buttons, add, open, edit, save and send
' items, list folders, answer the windows the add-in opens, and act as the phone.

''' <summary>
''' Runs the commands; Program feeds it the lines typed on the console, tests call Execute directly.
''' </summary>
Public Class Host
    Public ReadOnly Outlook As New Outlook.Application
    Public ReadOnly AddIn As New Connect
    Private ReadOnly out As IO.TextWriter
    Private stopped As Boolean
    Private typedWindow As Form
    Private typed As Integer

    Public Const Help As String = "Commands:" & vbNewLine &
        "  click <caption>                  click a toolbar button (of the open item, else of the main window)" & vbNewLine &
        "  add <folder> <Field>=<value>; .. add an item with these fields to a folder (e.g. Contacts, LorviLio/Inbox)" & vbNewLine &
        "  open <folder> <n>                open the folder's n-th item" & vbNewLine &
        "  set <Field>=<value>              set a field of the open item" & vbNewLine &
        "  save | close | send              save and close | close without saving | send the open item" & vbNewLine &
        "  list <folder>                    list a folder's items and sub-folders" & vbNewLine &
        "  windows                          show the open windows and what they say" & vbNewLine &
        "  type <text> | press <caption>    type into / press a button of the window on top" & vbNewLine &
        "  phone sms <number> <text> | phone ring <number> | phone answer | phone hangup" & vbNewLine &
        "  phone attach [model] | phone detach" & vbNewLine &
        "  quit"

    Public Sub New(ByVal output As IO.TextWriter)
        out = output
    End Sub

    ''' <summary>Loads the add-in as Outlook does at start-up.</summary>
    Public Sub Start()
        Outlook.COMAddIns.Add("LorviLio.Connect", AddIn)
        AddIn.OnConnection(Outlook, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, New Object() {})
    End Sub

    ''' <summary>Unloads the add-in as Outlook does when it closes (once).</summary>
    Public Sub [Stop]()
        If stopped Then Exit Sub
        stopped = True
        Outlook.COMAddIns.Item("LorviLio.Connect").Connect = False
    End Sub

    ''' <summary>Runs one command line; False after quit.</summary>
    Public Function Execute(ByVal line As String) As Boolean
        Dim words() As String = Split(Trim(line), " ", 2)
        Dim rest As String = If(words.Length > 1, Trim(words(1)), "")
        Try
            Select Case LCase(words(0))
                Case ""
                Case "click"
                    Dim c As Office.CommandBarControl = Nothing
                    If Outlook.ActiveInspector IsNot Nothing Then c = Outlook.ActiveInspector.CommandBars.FindControlByCaption(rest)
                    If c Is Nothing Then c = Outlook.ActiveExplorer.CommandBars.FindControlByCaption(rest)
                    If c Is Nothing Then Throw New ArgumentException("No button " & rest)
                    c.Execute()
                Case "add"
                    Dim parts() As String = Split(rest, " ", 2)
                    Dim item As Object = Folder(parts(0)).Items.Add()
                    SetFields(item, If(parts.Length > 1, parts(1), ""))
                    CallByName(item, "Save", CallType.Method)
                Case "open"
                    Dim parts() As String = Split(rest, " ")
                    CallByName(Folder(parts(0)).Items.Item(CInt(parts(1))), "Display", CallType.Method)
                Case "set"
                    SetFields(OpenItem(), rest)
                Case "save"
                    Outlook.ActiveInspector.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olSave)
                Case "close"
                    Outlook.ActiveInspector.Close(Microsoft.Office.Interop.Outlook.OlInspectorClose.olDiscard)
                Case "send"
                    DirectCast(OpenItem(), Outlook.MailItem).Send()
                Case "list"
                    List(Folder(rest))
                Case "windows"
                    For Each f As Form In Application.OpenForms
                        If f.Visible Then out.WriteLine("[" & f.Text & "] " & Said(f))
                    Next
                Case "type"
                    ' Each type fills the next box of the window, in reading order, as Tab would.
                    Dim top As Form = TopWindow()
                    If top IsNot typedWindow Then typedWindow = top : typed = 0
                    Dim boxes As List(Of TextBox) = Find(Of TextBox)(top).FindAll(Function(b) b.Visible And b.Enabled And Not b.ReadOnly)
                    boxes.Sort(Function(a, b) Place(top, a).CompareTo(Place(top, b)))
                    boxes(typed Mod boxes.Count).Text = rest
                    typed += 1
                Case "press"
                    Dim b As Button = Find(Of Button)(TopWindow()).Find(Function(x) String.Equals(x.Text.Replace("&", ""), rest, StringComparison.OrdinalIgnoreCase))
                    If b Is Nothing Then Throw New ArgumentException("No button " & rest)
                    b.PerformClick()
                Case "phone"
                    Phone(rest)
                Case "quit"
                    [Stop]()
                    Return False
                Case Else
                    out.WriteLine(Help)
            End Select
        Catch ex As Exception
            out.WriteLine("! " & ex.Message)
        End Try
        Return True
    End Function

    ''' <summary>A folder by its path below the store's root, e.g. "Inbox" or "LorviLio/Outbox".</summary>
    Public Function Folder(ByVal path As String) As Outlook.MAPIFolder
        Dim f As Outlook.MAPIFolder = Outlook.GetNamespace("MAPI").Folders.Item(1)
        For Each name As String In Split(path, "/")
            If name <> "" Then f = f.Folders.Item(name)
        Next
        Return f
    End Function

    Private Function OpenItem() As Object
        If Outlook.ActiveInspector Is Nothing Then Throw New InvalidOperationException("No item is open")
        Return Outlook.ActiveInspector.CurrentItem
    End Function

    ''' <summary>"Field=value; Field=value": each value converted to the field's type.</summary>
    Private Sub SetFields(ByVal item As Object, ByVal fields As String)
        For Each pair As String In Split(fields, ";")
            If Trim(pair) = "" Then Continue For
            Dim kv() As String = Split(pair, "=", 2)
            CallByName(item, Trim(kv(0)), CallType.Let, kv(1).Trim().Replace("\n", vbNewLine))
        Next
    End Sub

    Private Sub List(ByVal f As Outlook.MAPIFolder)
        Dim n As Integer = 0
        For Each sf As Outlook.MAPIFolder In f.Folders
            out.WriteLine("  [" & sf.Name & "]")
        Next
        For Each item As Object In f.Items
            n += 1
            Dim shown As New List(Of String)
            For Each name As String In New String() {"Subject", "FullName", "To", "MobileTelephoneNumber", "Email1Address", "Start", "DueDate", "UnRead", "Body"}
                Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(name)
                If p Is Nothing Then Continue For
                Dim v As String = Convert.ToString(p.GetValue(item, Nothing)).Replace(vbCr, "").Replace(vbLf, " / ")
                If v <> "" And v <> Convert.ToString(Microsoft.Office.Interop.Outlook.OutlookItem.NoDate) Then shown.Add(name & ": " & v)
            Next
            out.WriteLine("  " & n & ". " & Join(shown.ToArray(), " | "))
        Next
        out.WriteLine("  (" & n & " items)")
    End Sub

    Private Sub Phone(ByVal args As String)
        Dim a() As String = Split(args, " ", 3)
        Select Case LCase(a(0))
            Case "sms" : NokiaCLSettings.Phone.ReceiveSMS(a(1), a(2))
            Case "ring" : NokiaCLSettings.Phone.Ring(a(1))
            Case "answer" : NokiaCLSettings.Phone.Answer()
            Case "hangup" : NokiaCLSettings.Phone.HangUp()
            Case "attach" : NokiaCLSettings.Phone.Attach(If(a.Length > 1, Split(args, " ", 2)(1), "Nokia 6230"))
            Case "detach" : NokiaCLSettings.Phone.Detach()
            Case Else : Throw New ArgumentException("phone sms|ring|answer|hangup|attach|detach")
        End Select
    End Sub

    ''' <summary>The window the user would act on: the last modal one open, else the last one shown.</summary>
    Private Function TopWindow() As Form
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso (top Is Nothing OrElse f.Modal OrElse Not top.Modal) Then top = f
        Next
        If top Is Nothing Then Throw New InvalidOperationException("No window is open")
        Return top
    End Function

    ''' <summary>A window's words: a message box's text, else its labels and text boxes.</summary>
    Private Function Said(ByVal f As Form) As String
        ' Mono draws a message box's text itself and keeps it in this field.
        Dim msg As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If msg IsNot Nothing Then Return CStr(msg.GetValue(f))
        Dim words As New List(Of String)
        For Each c As Control In Find(Of Control)(f)
            If (TypeOf c Is Label Or TypeOf c Is TextBox Or TypeOf c Is ComboBox) AndAlso c.Visible AndAlso c.Text <> "" Then words.Add(c.Text.Replace(vbCrLf, " / "))
        Next
        Return Join(words.ToArray(), " | ")
    End Function

    ''' <summary>Where a control stands in the window, top to bottom, then left to right.</summary>
    Private Function Place(ByVal f As Form, ByVal c As Control) As Long
        Dim p As Drawing.Point = f.PointToClient(c.PointToScreen(Drawing.Point.Empty))
        Return CLng(p.Y) * 100000 + p.X
    End Function

    Private Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function
End Class

''' <summary>
''' The console program: a running message loop on this STA thread (so alerts and dialogs paint and
''' answer), fed by a thread that reads the typed commands. Each command runs from a timer of its
''' own, so the loop takes a turn between two commands and the next one can act in a window that
''' this one opens.
''' </summary>
Public Module Program
    Private ReadOnly lines As New Concurrent.BlockingCollection(Of String)
    Private host As Host

    <STAThread>
    Public Sub Main()
        host = New Host(Console.Out)
        Console.WriteLine("LorviLio example host. Type 'help' for the commands.")
        Dim reader As New Threading.Thread(Sub()
                                               Dim line As String = Console.ReadLine()
                                               While line IsNot Nothing
                                                   lines.Add(line)
                                                   line = Console.ReadLine()
                                               End While
                                               lines.CompleteAdding()
                                           End Sub)
        reader.IsBackground = True
        reader.Start()
        NextCommand()
        host.Start()
        Application.Run()
    End Sub

    Private Sub NextCommand()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim line As String = Nothing
                               If Not lines.TryTake(line) Then
                                   If Not lines.IsCompleted Then Exit Sub
                                   t.Stop()
                                   host.Stop()
                                   Application.ExitThread()
                                   Exit Sub
                               End If
                               t.Stop()
                               t.Dispose()
                               NextCommand()
                               Console.WriteLine("> " & line)
                               If Not host.Execute(line) Then Application.ExitThread()
                           End Sub
        t.Start()
    End Sub
End Module
