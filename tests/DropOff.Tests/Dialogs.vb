Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Answers the modal forms a test opens (message boxes, error boxes, dialogs) instead of leaving them
''' waiting. While the action runs on this thread, a WinForms timer hands each form that is newly shown
''' to the next answer, in order; the answer runs from the message queue, so it may itself open more
''' forms. A form with no answer left, or one still open 30 s after its answer, is closed and fails the
''' test, as does an exception in an answer.
''' </summary>
Public Module Dialogs
    ''' <summary>Raises a mouse event the form acts on (Add on its click, Select Customer on the button's release), which PerformClick does not.</summary>
    Public Sub Mouse(ByVal c As Control, ByVal onEvent As String, Optional ByVal button As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, 0, 0, 0)})
    End Sub

    Public Sub Answer(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form))
        Watch(Of Form)(action, Nothing, answers)
    End Sub

    ''' <summary>Opens FormDropOff through DropOffCom.Launch, as the POS does; once it is shown, use runs on it and then it is closed. Returns Launch's result.</summary>
    Public Function Launch(ByVal customer As Integer, ByVal use As Action(Of FormDropOff), ByVal ParamArray answers() As Action(Of Form)) As Integer
        Dim result As Integer
        Watch(Sub() result = New DropOffCom().Launch(customer), use, answers)
        Return result
    End Function

    ''' <summary>Opens the setup through DropOffCom.LaunchSetup; once it is shown, use runs on it and then it is closed.</summary>
    Public Sub LaunchSetup(ByVal use As Action(Of FormDropoffSetup), ByVal ParamArray answers() As Action(Of Form))
        Watch(Sub() Call New DropOffCom().LaunchSetup(), use, answers)
    End Sub

    ''' <summary>As Answer; besides, the first form of type T goes to use once no form opened after it (as by its Load) is open, and is closed after it.</summary>
    Private Sub Watch(Of T As Form)(ByVal action As Action, ByVal use As Action(Of T), ByVal answers() As Action(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim answered As New Dictionary(Of Form, Date)
        For Each f As Form In Application.OpenForms
            answered(f) = Date.MaxValue
        Next
        Dim faults As New List(Of String)
        Using watcher As New Timer With {.Interval = 50}
            AddHandler watcher.Tick,
                Sub()
                    Dim shown As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
                    For Each f As Form In shown
                        If answered.ContainsKey(f) Then
                            If Date.Now > answered(f) Then faults.Add("still open after its answer: " & Describe(f)) : f.Close()
                        ElseIf use Is Nothing OrElse Not TypeOf f Is T OrElse f Is shown.Last Then
                            answered(f) = Date.Now.AddSeconds(30)
                            Dim main As Action(Of T) = If(TypeOf f Is T, use, Nothing)
                            If main IsNot Nothing Then use = Nothing : answered(f) = Date.MaxValue
                            If main Is Nothing AndAlso pending.Count = 0 Then faults.Add("unexpected: " & Describe(f)) : f.Close() : Continue For
                            Dim reply As Action(Of Form) = If(main Is Nothing, pending.Dequeue(), Nothing)
                            f.BeginInvoke(Sub()
                                              Try
                                                  If main Is Nothing Then reply(f) Else main(CType(f, T)) : f.Close()
                                              Catch ex As Exception
                                                  faults.Add(Describe(f) & ": " & ex.ToString)
                                                  f.Close()
                                              End Try
                                          End Sub)
                        End If
                    Next
                End Sub
            watcher.Start()
            action()
        End Using
        Assert.True(faults.Count = 0, String.Join(vbLf, faults))
        Assert.True(pending.Count = 0 AndAlso use Is Nothing, "an expected form was not shown")
    End Sub

    ''' <summary>The text a form shows: a message box's message (Mono draws it, so it is read from the box), else its caption.</summary>
    Public Function Message(ByVal f As Form) As String
        Dim text As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(text Is Nothing, f.Text, CStr(text.GetValue(f)))
    End Function

    Private Function Describe(ByVal f As Form) As String
        Return f.GetType.Name & " """ & f.Text & """ " & Message(f)
    End Function

    ''' <summary>The control named so, anywhere on the form.</summary>
    Public Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True).Single, T)
    End Function

    ''' <summary>Clicks the button named so, or else the one showing this text (a message box's "Yes", "OK").</summary>
    Public Sub Click(ByVal f As Form, ByVal nameOrText As String)
        Dim all As IEnumerable(Of Control) = f.Controls.Find(nameOrText, True)
        If Not all.Any Then all = AllControls(f).Where(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = nameOrText)
        CType(all.Single, Button).PerformClick()
    End Sub

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>An answer that adds the box's message to the list and clicks the button named or showing this text.</summary>
    Public Function Reply(ByVal messages As List(Of String), ByVal button As String) As Action(Of Form)
        Return Sub(f)
                   messages.Add(Message(f))
                   Click(f, button)
               End Sub
    End Function
End Module
