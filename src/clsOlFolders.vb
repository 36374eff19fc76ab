' Pairs a display name with an Outlook MAPI folder, and keeps such pairs in an ArrayList with
' typed access. The indexer returns Nothing for an index outside the list rather than throwing.
' Insert and RemoveAt hand indexes straight to the ArrayList. IndexByName scans forward from a
' given position to find the first name that matches.
Option Explicit On
Public Class clsOlFolder
    Public Name As String
    Public Folder As Microsoft.Office.Interop.Outlook.MAPIFolder

    Public Sub New(ByVal strName As String, ByVal f As Microsoft.Office.Interop.Outlook.MAPIFolder)
        Name = strName
        Folder = f
    End Sub

End Class
Public Class clsOlFolders
    Public col As ArrayList
    Public Sub New()
        col = New ArrayList()
    End Sub

    ' cTypedCollection indexer
    '
    Default Public ReadOnly Property Item(ByVal i As Integer) As clsOlFolder
        Get
            ' With Count 3, i = 3 or i = -1 yields Nothing.
            If (i < 0) Or (i >= col.Count) Then
                Return Nothing
            Else
                Return CType(col(i), clsOlFolder)
            End If
        End Get
    End Property

    ' Return count of items
    '
    Public ReadOnly Property Count() As Int32
        Get
            Return col.Count
        End Get
    End Property

    ' Add item to collection
    '
    Public Function Add(ByVal objOlFolder As clsOlFolder) As Int32
        ' Returns the new item's position, so the first Add returns 0.
        Return col.Add(objOlFolder)
    End Function

    ' Clear collection
    Public Sub Clear()
        col.Clear()
    End Sub

    ' Check for item in collection.
    '
    Public Function IndexOf(ByVal objOlFolder As clsOlFolder) As Int32
        ' clsOlFolder does not override Equals, so matching is by object reference, not by name.
        Return col.IndexOf(objOlFolder)
    End Function

    Public Function IndexOf(ByVal objOlFolder As clsOlFolder, ByVal startIndex As Int32) As Int32
        Return col.IndexOf(objOlFolder, startIndex)
    End Function

    Public Function IndexByName(ByVal strName As String, ByVal StartIndex As Int32, ByVal ignoreCase As Boolean) As Int32
        ' A StartIndex at or past Count skips the loop and returns -1.
        For i As Int32 = StartIndex To col.Count - 1
            ' With ignoreCase True, "Inbox" matches "INBOX".
            If String.Compare(Me.Item(i).Name, strName, ignoreCase) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

    ' Insert item in collection at index i
    '
    Public Sub Insert(ByVal index As Int32, ByVal objOlFolder As clsOlFolder)
        col.Insert(index, objOlFolder)
    End Sub

    ' Remove item from collection
    '
    Public Sub RemoveAt(ByVal index As Int32)
        col.RemoveAt(index)
    End Sub
End Class
