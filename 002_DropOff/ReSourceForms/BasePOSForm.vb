Imports System.Drawing
Imports System.Windows.Forms

Namespace BaseForms

    ''' <summary>
    ''' Base of the POS entry screens: form-level keys (KeyPreview), message boxes whose closing key
    ''' is not acted on twice, button colours, and helpers for group boxes and grids.
    ''' </summary>
    Public Class BasePOSForm
        Inherits Base_Form

        ''' <summary>
        ''' When True, the next KeyUp that reaches a POS form is swallowed and the flag cleared. Set it
        ''' before a dialog or message box that a key press may close: that key's KeyUp then lands
        ''' on this form and must not act again.
        ''' </summary>
        Public Shared Property EatKeyUp As Boolean

        ''' <summary>The control that has the focus when the form is first shown.</summary>
        Public Property TopControl As Control

        ''' <summary>Callers switch the speed test off; nothing here reads it.</summary>
        Public Property DoSpeedTest As Boolean

        Public ReadOnly Property ButtonNormalBackColor As Color = SystemColors.Control
        ''' <summary>Colour of a button that the Enter key would press.</summary>
        Public ReadOnly Property ButtonEnterKeyColor As Color = Color.LightGreen

        Public Sub New()
            Me.KeyPreview = True
        End Sub

        ''' <summary>
        ''' MessageBox.Show that swallows the KeyUp of the key that closes the box.
        ''' </summary>
        Public Shared Function POSMessageBox(ByVal text As String, ByVal caption As String, _
                Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, _
                Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, _
                Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            EatKeyUp = True
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            If EatKeyUp Then
                EatKeyUp = False
                e.Handled = True
            Else
                MyBase.OnKeyUp(e)
            End If
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            If TopControl IsNot Nothing Then TopControl.Focus()
        End Sub

        ''' <summary>
        ''' Does the action to the container and to every control inside it, at any depth.
        ''' </summary>
        Public Sub RecursivelyProcessControls(ByVal container As Control, ByVal action As ControlSetupActions)
            Dim rb As RadioButton = TryCast(container, RadioButton)
            Dim selected As Boolean = rb IsNot Nothing AndAlso rb.Checked
            Select Case action
                Case ControlSetupActions.AllowAddAndEdit, ControlSetupActions.ctlResetAll
                    container.Enabled = True
                Case ControlSetupActions.disableSelected
                    If selected Then container.Enabled = False
                Case ControlSetupActions.ctlResetSelected
                    If selected Then
                        rb.Checked = False
                        rb.Enabled = True
                    End If
                Case ControlSetupActions.ctlShow
                    container.Visible = True
                Case ControlSetupActions.ctlHide
                    container.Visible = False
            End Select
            For Each c As Control In container.Controls
                RecursivelyProcessControls(c, action)
            Next
        End Sub

        ''' <summary>
        ''' Reads where a grid is scrolled to and which row is selected (-1 for none), for
        ''' ResetDGVLocation after the grid is refilled.
        ''' </summary>
        Public Sub GetCurrentDGVLocation(ByVal grid As DataGridView, ByRef x As Integer, ByRef y As Integer, ByRef row As Integer)
            x = grid.HorizontalScrollingOffset
            y = grid.FirstDisplayedScrollingRowIndex
            row = -1
            If grid.SelectedRows.Count > 0 Then row = grid.SelectedRows(0).Index
        End Sub

        ''' <summary>
        ''' Scrolls a refilled grid back and selects the row again, as far as the grid still has it.
        ''' </summary>
        Public Sub ResetDGVLocation(ByVal grid As DataGridView, ByVal x As Integer, ByVal y As Integer, ByVal row As Integer)
            grid.ClearSelection()
            If row >= 0 AndAlso row < grid.Rows.Count Then
                ' Making a visible cell of the row current scrolls the row into view.
                For Each column As DataGridViewColumn In grid.Columns
                    If column.Visible Then
                        grid.CurrentCell = grid.Rows(row).Cells(column.Index)
                        Exit For
                    End If
                Next
                grid.Rows(row).Selected = True
            End If
            If y >= 0 AndAlso y < grid.Rows.Count Then grid.FirstDisplayedScrollingRowIndex = y
            If x > 0 Then grid.HorizontalScrollingOffset = x
        End Sub

    End Class

End Namespace
