Imports ReSource.Communication.ErrorHandler
Imports System.Reflection

''' <summary>
''' Dialog that asks for a cash-on-delivery amount. The spin box allows only 0.01 through 9999999
''' with two decimals, so the amount is never zero or negative.
''' </summary>
Public Class FormGetCODAmount

#Region " Public Variables "

    Private _CODAmount As Double
    Public Property CODAmount() As Double
        Get
            Return _CODAmount
        End Get
        Set(ByVal value As Double)
            _CODAmount = value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Assign the return value to the public property
    ''' Set the action to OK so tha DialogResult returns DialogResult.OK
    ''' </summary>
    Protected Overrides Function Use() As Boolean
        Dim result As Boolean = True
        Try
            MyBase.DialogResult = DialogResult.OK
            ' Double holds most cent values only approximately.
            _CODAmount = Convert.ToDouble(Me.NumericUpDown1.Value)
        Catch ex As Exception
            ShowError(ex, MethodBase.GetCurrentMethod)
            result = False
        End Try
        Return result
    End Function

#End Region

End Class
