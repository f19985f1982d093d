''' <summary>
''' One item of a bound combo box: ID is its ValueMember and Code its DisplayMember.
''' </summary>
Public Class ComboItems
    Public Property ID As Integer
    Public Property Code As String
End Class
