Imports System.Configuration
Imports System.Web

''' <summary>
''' STAND-IN for the hospital program's sign-in, which sets the signed-in user's session (HoCode,
''' UserCode, UserName). Here every new session is signed in as the user that the SignIn.* settings in
''' web.config name. Registered in web.config as an HTTP module.
''' </summary>
Public Class SignInStandIn
    Implements IHttpModule

    Public Sub Init(ByVal app As HttpApplication) Implements IHttpModule.Init
        AddHandler app.PostAcquireRequestState, AddressOf SignIn
    End Sub

    Private Sub SignIn(ByVal sender As Object, ByVal e As EventArgs)
        Dim session As SessionState.HttpSessionState = CType(sender, HttpApplication).Context.Session
        If session IsNot Nothing AndAlso session("HoCode") Is Nothing Then
            For Each key As String In {"HoCode", "UserCode", "UserName"}
                session(key) = ConfigurationManager.AppSettings("SignIn." & key)
            Next
        End If
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub
End Class
