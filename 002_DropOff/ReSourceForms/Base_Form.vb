Imports System.Drawing
Imports System.Windows.Forms

Namespace BaseForms

    ''' <summary>
    ''' Base of every POS form. Each text box selects all of its text when it is entered, unless
    ''' RemoveSelectAllOnFocus was called for it.
    ''' </summary>
    Public Class Base_Form
        Inherits Form

        ''' <summary>
        ''' What RecursivelyProcessControls does to a container and every control inside it. A
        ''' "selected" control is a checked radio button.
        ''' </summary>
        Public Enum ControlSetupActions
            ' Enable every control.
            AllowAddAndEdit = 1
            ' Disable the checked radio buttons.
            disableSelected = 2
            ' Uncheck and enable the checked radio buttons.
            ctlResetSelected = 4
            ' Enable every control; checked radio buttons stay checked.
            ctlResetAll = 8
            ' Show every control.
            ctlShow = 16
            ' Hide every control.
            ctlHide = 32
        End Enum

        Public Sub New()
            Me.Font = New Font("Microsoft Sans Serif", 9.75!)
        End Sub

        Public Shared Sub SelectAllText(ByVal sender As Object, ByVal e As EventArgs)
            CType(sender, TextBox).SelectAll()
        End Sub

        Public Shared Sub RemoveSelectAllOnFocus(ByVal box As TextBox)
            RemoveHandler box.Enter, AddressOf SelectAllText
        End Sub

        ''' <summary>
        ''' Hooks the text boxes before the Load event, so a Load handler can unhook some again.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            AddSelectAllOnFocus(Me)
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>Sets up a base form's button "btn" + text, as the designer would.</summary>
        Protected Shared Sub SetUpButton(ByVal button As Button, ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal tabIndex As Integer)
            button.Name = "btn" & text
            button.Text = text
            button.Location = New Point(x, y)
            button.Size = New Size(width, 30)
            button.TabIndex = tabIndex
            button.UseVisualStyleBackColor = True
        End Sub

        Private Shared Sub AddSelectAllOnFocus(ByVal container As Control)
            For Each c As Control In container.Controls
                If TypeOf c Is TextBox Then AddHandler c.Enter, AddressOf SelectAllText
                AddSelectAllOnFocus(c)
            Next
        End Sub

    End Class

End Namespace
