' Stands in for the Small Basic library's Primitive: a value kept as its text, compared whole,
' exactly and case-sensitively.
Public Class Primitive

    Private ReadOnly text As String

    Private Sub New(value As String)
        text = If(value, "")
    End Sub

    Public Shared Widening Operator CType(value As String) As Primitive
        Return New Primitive(value)
    End Operator

    Public Shared Widening Operator CType(value As Integer) As Primitive
        Return New Primitive(value.ToString(Globalization.CultureInfo.InvariantCulture))
    End Operator

    Public Shared Operator =(left As Primitive, right As Primitive) As Boolean
        Return String.Equals(CStr(left), CStr(right), StringComparison.Ordinal)
    End Operator

    Public Shared Operator <>(left As Primitive, right As Primitive) As Boolean
        Return Not left = right
    End Operator

    Public Shared Narrowing Operator CType(value As Primitive) As String
        Return If(value Is Nothing, "", value.text)
    End Operator

End Class
