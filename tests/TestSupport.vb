' Test support: answers the modal windows (message boxes, input boxes, dialogs) that the code under
' test opens, from a UI timer that ticks inside their modal loop, and keeps what they said.
Public Module Dialogs
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New List(Of Form)
    ''' <summary>The text of every modal window answered, message first, then its title.</summary>
    Public ReadOnly Seen As New List(Of String)
    <ThreadStatic> Private ticker As Timer

    ''' <summary>Each action answers the next modal window, in order; an unexpected one is cancelled.</summary>
    Public Sub Answer(ByVal ParamArray actions() As Action(Of Form))
        For Each a As Action(Of Form) In actions
            answers.Enqueue(a)
        Next
        If ticker Is Nothing Then
            ticker = New Timer With {.Interval = 30}
            AddHandler ticker.Tick, AddressOf ticker_Tick
            ticker.Start()
        End If
    End Sub

    Public Sub Reset()
        answers.Clear()
        handled.Clear()
        Seen.Clear()
    End Sub

    ''' <summary>Clicks the button whose text (without &amp;) is caption.</summary>
    Public Function Press(ByVal caption As String) As Action(Of Form)
        Return Sub(f As Form) Click(f, caption)
    End Function

    ''' <summary>Types text into the window's first text box, then presses caption.</summary>
    Public Function Type(ByVal text As String, Optional ByVal caption As String = "OK") As Action(Of Form)
        Return Sub(f As Form)
                   Find(Of TextBox)(f)(0).Text = text
                   Click(f, caption)
               End Sub
    End Function

    Public Sub Click(ByVal f As Control, ByVal caption As String)
        For Each b As Button In Find(Of Button)(f)
            If b.Text.Replace("&", "") = caption Then b.PerformClick() : Exit Sub
        Next
        Throw New InvalidOperationException("No button " & caption & " on " & f.Text)
    End Sub

    Public Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>A field of obj by name, private ones too: how tests reach a window's controls.</summary>
    Public Function Field(Of T)(ByVal obj As Object, ByVal name As String) As T
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase
        Dim ty As Type = obj.GetType()
        While ty IsNot Nothing
            Dim f As Reflection.FieldInfo = ty.GetField(name, flags Or Reflection.BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return DirectCast(f.GetValue(obj), T)
            Dim p As Reflection.PropertyInfo = ty.GetProperty(name, flags Or Reflection.BindingFlags.DeclaredOnly)
            If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return DirectCast(p.GetValue(obj, Nothing), T)
            ty = ty.BaseType
        End While
        Throw New MissingFieldException(obj.GetType().Name, name)
    End Function

    ''' <summary>The text of the last window answered.</summary>
    Public ReadOnly Property Last() As String
        Get
            If Seen.Count = 0 Then Return Nothing
            Return Seen(Seen.Count - 1)
        End Get
    End Property

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) 
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If Not f.Modal OrElse Not f.Visible OrElse handled.Contains(f) Then Continue For
            handled.Add(f)
            Dim field As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Seen.Add(If(field Is Nothing, "", CStr(field.GetValue(f)) & " | ") & f.Text)
            If answers.Count > 0 Then
                ' Posted, so this tick returns and the timer can answer a window that the answer opens.
                Dim answer As Action(Of Form) = answers.Dequeue()
                f.BeginInvoke(answer, f)
            Else
                f.DialogResult = DialogResult.Cancel
            End If
            Exit For
        Next
    End Sub
End Module
