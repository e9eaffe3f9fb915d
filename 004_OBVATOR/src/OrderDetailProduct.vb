''' <summary>
''' Holds a tooth with its kind, color and decimal price, without validation.
''' </summary>
Public Class OrderDetailProduct

    Public Property ToothKind As String

    Public Property Tooth As Model.LogicModels.Tooth
    Public Property Color As String
    Public Property Price As Decimal

End Class
