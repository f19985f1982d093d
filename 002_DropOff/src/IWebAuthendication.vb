''' <summary>
''' Builds the credentials header that every DHL reporting call carries.
''' </summary>
Public Class IWebAuthendication
    Public Shared Function AttachCredentials(ByVal portalId As Integer, ByVal userName As String, ByVal password As String) As DhlReporting.IWebAuthendicationHeader
        Dim header As New DhlReporting.IWebAuthendicationHeader
        header.PortalID = portalId
        header.UserName = userName
        header.Password = password
        Return header
    End Function
End Class
