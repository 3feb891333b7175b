' Plain public-field container for an authentication reply: access and refresh tokens, token type,
' expiry seconds, scope and server URI.
Namespace GenLifePension

Public Class GenLifeAuthenticationResponse

    Public strAccessToken As String
    Public strTokenType As String
    Public strRefreshToken As String
    Public intExpiresInSeconds As Integer
    Public strScope As String
    Public strResourceServerURI As String

End Class

End Namespace
