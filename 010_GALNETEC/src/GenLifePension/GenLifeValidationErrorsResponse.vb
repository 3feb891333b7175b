' Pairs a correlation id with a list of validation errors; errors is Nothing until assigned.
Namespace GenLifePension

Public Class GenLifeValidationErrorsResponse

    Public aeCorrelationId As String
    Public errors As List(Of GenLifeValidationError)

End Class

End Namespace
