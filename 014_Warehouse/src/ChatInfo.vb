''' <summary>
''' Holds a Decimal price and a Date in two read-write properties; each setter stores its value
''' unchecked in a private field.
''' </summary>
Public Class ChatInfo
    Private _price As Decimal
    Public Property Price() As Decimal
        Get
            Return _price
        End Get
        Set(ByVal value As Decimal)
            ' VB is case-insensitive, so Value is the setter's value parameter.
            _price = Value
        End Set
    End Property

    Private _bDate As Date
    Public Property BDate() As Date
        Get
            Return _bDate
        End Get
        Set(ByVal value As Date)
            _bDate = Value
        End Set
    End Property
End Class
