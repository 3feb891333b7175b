' Plain container for an upload reply's correlation id, status and two timestamp strings.
Namespace GenLifePension

Public Class GenLifeUploadResponse

    Public strAeCorrelationId As String
    Public strStatus As String
    Public strAeTimestamp As String
    Public strSuccessTimestamp As String

End Class

End Namespace
