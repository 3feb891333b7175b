' Describes one validation error as provider, employer, group, subgroup, employee, field, value,
' type and message strings.
Namespace GenLifePension

Public Class GenLifeValidationError

    Public provider As String
    Public employer As String
    Public group As String
    Public subgroup As String
    Public employee As String
    Public field As String
    Public value As String
    Public type As String
    Public message As String

End Class

End Namespace
