' Plain container for an error reply: an error string and its description.
Namespace GenLifePension

Public Class GenLifeErrorResponse

    Public strError As String
    Public strErrorDescription As String

End Class

End Namespace
