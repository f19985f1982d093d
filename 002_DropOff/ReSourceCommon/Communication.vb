Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace ReSource.Communication

    ''' <summary>
    ''' Shows an error to the clerk in a message box: the message, the exception's text, the method
    ''' it happened in and any extra detail (the SQL that failed, or the control's name).
    ''' </summary>
    Public Class ErrorHandler
        Public Shared Sub ShowError(ByVal ex As Exception, ByVal method As MethodBase, Optional ByVal extra As Object = Nothing)
            ShowError("", ex, method, extra)
        End Sub

        Public Shared Sub ShowError(ByVal message As String, ByVal method As MethodBase)
            ShowError(message, Nothing, method, Nothing)
        End Sub

        Public Shared Sub ShowError(ByVal message As String, ByVal ex As Exception, ByVal method As MethodBase, ByVal extra As Object)
            Dim text As String = message
            If ex IsNot Nothing Then text &= If(text = "", "", vbCrLf) & ex.Message
            If method IsNot Nothing Then text &= vbCrLf & vbCrLf & "In " & method.DeclaringType.Name & "." & method.Name
            If TypeOf extra Is Control Then extra = CType(extra, Control).Name
            If extra IsNot Nothing AndAlso extra.ToString <> "" Then text &= vbCrLf & extra.ToString
            MessageBox.Show(text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Class

    Public Class Email
        ''' <summary>True for an address like name@domain.com, without spaces.</summary>
        Public Shared Function IsValidEmail(ByVal address As String) As Boolean
            Return Regex.IsMatch(If(address, ""), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
        End Function
    End Class

End Namespace
