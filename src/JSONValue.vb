' Pairs a JSON type tag with an untyped value, both set only by the constructor and exposed
' through read-only properties.
Option Explicit On
Option Infer On

Public Class JSONValue
    Private _type As JSONType
    Private _value As Object

    Public Sub New(type As JSONType, value As Object)
        _type = type
        ' Stored as given, with no check that it matches the tag.
        _value = value
    End Sub

    Public ReadOnly Property Type As JSONType
        Get
            Return _type
        End Get
    End Property

    Public ReadOnly Property Value As Object
        Get
            Return _value
        End Get
    End Property
End Class
