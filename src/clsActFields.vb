''' <summary>
''' One contact field of the CRM as offered in the mapping grid: the display name shown to the
''' user, the field name (TABLE.COLUMN) used to read the value, and the type name from AppStr.Typ.
''' </summary>
Public Class clsActField
    Public DisplayName As String
    Public FieldName As String
    Public strType As String
    Public Sub New(ByVal strDisplayName As String, ByVal strFieldName As String, ByVal strT As String)
        DisplayName = strDisplayName
        FieldName = strFieldName
        strType = strT
    End Sub
End Class

''' <summary>
''' The CRM's contact fields, in the order GetActFields read them. An ActIndex of clsOlField points
''' into this list.
''' </summary>
Public Class clsActFields
    Public col As ArrayList

    Public Sub New()
        col = New ArrayList
    End Sub

    Default Public ReadOnly Property Item(ByVal i As Integer) As clsActField
        Get
            ' An index out of range, such as the -1 of an unlinked field, gives a blank field.
            If i < 0 Or i >= col.Count Then Return New clsActField(String.Empty, String.Empty, String.Empty)
            Return CType(col(i), clsActField)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return col.Count
        End Get
    End Property

    Public Function Add(ByVal ActF As clsActField) As Integer
        Return col.Add(ActF)
    End Function

    Public Sub Clear()
        col.Clear()
    End Sub

    Public Function IndexByFieldName(ByVal strName As String) As Integer
        For i As Integer = 0 To col.Count - 1
            If String.Compare(Me(i).FieldName, strName) = 0 Then Return i
        Next
        Return -1
    End Function

    Public Function IndexByDisplayName(ByVal strName As String) As Integer
        For i As Integer = 0 To col.Count - 1
            If String.Compare(Me(i).DisplayName, strName) = 0 Then Return i
        Next
        Return -1
    End Function
End Class
