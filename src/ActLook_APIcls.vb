''' <summary>
''' Holds small data classes that link Outlook-side indexes to Act ID strings, plus a description of
''' Outlook fields. OLEntry pairs an index with an entry ID. clsOrgIDs keeps clsOrgID items in an
''' untyped ArrayList and looks them up by ActID. Lookups that find nothing fall back to a
''' placeholder entry with OlIndex -1 and empty strings, so callers get -1 or an empty string
''' instead of an exception.
''' </summary>
Public Class OLEntry
    Public Index As Integer
    Public EntryID As String
    Public Sub New(Index As Integer, EntryID As String)
        Me.Index = Index
        Me.EntryID = EntryID
    End Sub
End Class
'========================================
'   type & function defs for Outlook
'========================================
Public Class clsOrgID
    '========================================
    '   clsOrgID
    '#-- ActLook Olindex
    '#-- Act guid reference
    '========================================
    Public OlIndex As Integer
    Public ActID As String
    Public Info As String
    Public Sub New(idx As Integer, Guid As String)
        OlIndex = idx
        ActID = Guid
        Info = String.Empty
    End Sub
End Class

Public Class clsOrgIDs
    Public col As ArrayList
    Public Sub New()
        '========================================
        '   clsOrgIDs
        '========================================
        col = New ArrayList()
    End Sub

    Default Public ReadOnly Property Item(i As Integer) As clsOrgID
        Get
            ' An index out of range returns a fresh placeholder rather than throwing. The ID
            ' lookups below rely on this when IndexByID returns -1.
            If i < 0 Or i >= col.Count Then Return New clsOrgID(-1, String.Empty)

            Return CType(col(i), clsOrgID)

        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return col.Count
        End Get
    End Property
    Public Function Add(OrgID As clsOrgID) As Integer
        ' Returns the position that ArrayList.Add gives, which is the count before adding, so the
        ' first item gets 0.
        Return col.Add(OrgID)
    End Function
    Public Sub Clear()
        col.Clear()
    End Sub

    Public Function IndexOf(OrgID As clsOrgID) As Integer
        Return col.IndexOf(OrgID)
    End Function
    Public Function IndexOf(OrgID As clsOrgID, startIndex As Integer) As Integer
        Return col.IndexOf(OrgID, startIndex)
    End Function
    Public Sub Insert(index As Integer, OrgID As clsOrgID)
        col.Insert(index, OrgID)
    End Sub
    Public Sub RemoveAt(index As Integer)
        col.RemoveAt(index)
    End Sub
    ''' <summary>
    ''' Scans the items in order with a case-sensitive, culture-aware compare. If IDs repeat, the
    ''' first match wins, and -1 means no match.
    ''' </summary>
    Public Function IndexByID(strID As String) As Integer
        For i As Integer = 0 To col.Count - 1
            If String.Compare(Me.Item(i).ActID, strID) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function ObjFromID(strID As String) As clsOrgID
        ' An unknown ID resolves to the placeholder, so OlIndexFromID returns -1 and InfoFromID
        ' returns an empty string.
        Return Me.Item(IndexByID(strID))
    End Function
    Public Function OlIndexFromID(strID As String) As Integer
        Return Me.Item(IndexByID(strID)).OlIndex
    End Function

    Public Function InfoFromID( strID as string) As String
        Return Me.Item(IndexByID(strID)).Info
    End function
End Class

Public Class clsOlField
    Public FieldName As String
    Public Display_en As String
    Public Display_de As String
    Public strType As String
    Public ActIndex As Integer
    Public Sub New(strFName As String, strDisplay_en As String, strDisplay_de As String, strT As String)
        FieldName = strFName
        Display_en = strDisplay_en
        Display_de = strDisplay_de
        strType = strT
        ' Starts at -1 to mark that no Act index has been assigned yet.
        ActIndex = -1
    End Sub
End Class
