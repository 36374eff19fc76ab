' Stand-in for the desktop mail program's interop library: folders and the 1-based lists
' (folders, items, links, attachments).
Namespace Microsoft.Office.Interop.Outlook

    Public Class MAPIFolder
        Friend ReadOnly Box As Mailbox
        Private ReadOnly _storeId As String

        Friend Sub New(box As Mailbox, parent As MAPIFolder, name As String, kind As OlItemType, storeId As String)
            Me.Box = box
            Me.Parent = parent
            Me.Name = name
            DefaultItemType = kind
            _storeId = storeId
            Folders = New Folders()
            Items = New Items(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property DefaultItemType As OlItemType
        Public ReadOnly Property Folders As Folders
        Public ReadOnly Property Items As Items
        ''' <summary>The folder above, or Nothing for a store's root folder.</summary>
        Public ReadOnly Property Parent As MAPIFolder

        ''' <summary>The StoreID of the store this folder belongs to.</summary>
        Public ReadOnly Property StoreID As String
            Get
                Return If(Parent Is Nothing, _storeId, Parent.StoreID)
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Box.Application
            End Get
        End Property
    End Class

    ''' <summary>Base of the 1-based lists: Count, For Each, lookup for the default Item property.</summary>
    Public MustInherit Class OneBasedList(Of T)
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Entry at a 1-based position; a String finds the first entry with that name.</summary>
        Protected Function At(Index As Object) As T
            If TypeOf Index Is String Then
                For Each x As T In List
                    If String.Equals(KeyOf(x), CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return x
                Next
                Throw New System.Runtime.InteropServices.COMException("No entry named '" & CStr(Index) & "'.")
            End If
            Dim i As Integer = CInt(Index)
            If i < 1 OrElse i > List.Count Then Throw New IndexOutOfRangeException("Index " & i & " is outside 1.." & List.Count & ".")
            Return List(i - 1)
        End Function

        Protected Overridable Function KeyOf(x As T) As String
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.ToArray().GetEnumerator()
        End Function

        Friend Shared Function Given(arg As Object) As Boolean
            Return arg IsNot Nothing AndAlso Not TypeOf arg Is System.Reflection.Missing
        End Function
    End Class

    ''' <summary>Subfolders of a folder, or the stores of the namespace.</summary>
    Public Class Folders
        Inherits OneBasedList(Of MAPIFolder)

        Default Public ReadOnly Property Item(Index As Object) As MAPIFolder
            Get
                Return At(Index)
            End Get
        End Property

        Protected Overrides Function KeyOf(x As MAPIFolder) As String
            Return x.Name
        End Function
    End Class

    ''' <summary>The saved items of a folder, in order: saving appends, deleting closes the gap.</summary>
    Public Class Items
        Inherits OneBasedList(Of ItemBase)
        Private ReadOnly _folder As MAPIFolder

        Friend Sub New(folder As MAPIFolder)
            _folder = folder
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                Return At(Index)
            End Get
        End Property

        Protected Overrides Function KeyOf(x As ItemBase) As String
            Return x.Subject
        End Function

        ''' <summary>A new item of the folder's kind (or of the OlItemType given). It belongs to
        ''' the folder only once saved.</summary>
        Public Function Add(Optional Type As Object = Nothing) As Object
            Dim kind As OlItemType = _folder.DefaultItemType
            If Given(Type) AndAlso Not TypeOf Type Is String Then kind = CType(CInt(Type), OlItemType)
            Dim item As ItemBase = ItemBase.Create(kind)
            item.Folder = _folder
            Return item
        End Function
    End Class

    ''' <summary>Items an item is linked to (for example the contact of an appointment).</summary>
    Public Class Links
        Inherits OneBasedList(Of Link)
        Private ReadOnly _owner As ItemBase

        Friend Sub New(owner As ItemBase)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Link
            Get
                Return At(Index)
            End Get
        End Property

        Public Function Add(Item As Object) As Link
            Dim target As ItemBase = TryCast(Item, ItemBase)
            If target Is Nothing Then Throw New ArgumentException("Only items can be linked.", "Item")
            Dim c As ContactItem = TryCast(target, ContactItem)
            Dim l As New Link(_owner, target, target.EntryID, If(c IsNot Nothing, c.FullName, target.Subject))
            List.Add(l)
            Return l
        End Function
    End Class

    Public Class Link
        Private ReadOnly _owner As ItemBase
        Private ReadOnly _target As ItemBase
        Friend ReadOnly TargetId As String

        Friend Sub New(owner As ItemBase, target As ItemBase, targetId As String, name As String)
            _owner = owner
            _target = target
            Me.TargetId = targetId
            Me.Name = name
        End Sub

        ''' <summary>Name of the linked item when the link was made (contact: FullName).</summary>
        Public ReadOnly Property Name As String

        ''' <summary>The linked item; looked up by EntryID after a reload (Nothing if gone).</summary>
        Public ReadOnly Property Item As Object
            Get
                If _target IsNot Nothing OrElse _owner.Folder Is Nothing Then Return _target
                Return _owner.Folder.Box.Find(TargetId, Nothing)
            End Get
        End Property
    End Class

    Public Class Attachments
        Inherits OneBasedList(Of Attachment)

        Default Public ReadOnly Property Item(Index As Object) As Attachment
            Get
                Return At(Index)
            End Get
        End Property

        Protected Overrides Function KeyOf(x As Attachment) As String
            Return x.DisplayName
        End Function

        ''' <summary>Keeps the source path and the display name (default: the file name). Type and
        ''' Position are accepted and ignored; the file is not read.</summary>
        Public Function Add(Source As Object, Optional Type As Object = Nothing, Optional Position As Object = Nothing, Optional DisplayName As Object = Nothing) As Attachment
            Dim src As String = Convert.ToString(Source, Globalization.CultureInfo.InvariantCulture)
            Dim a As New Attachment(src, If(Given(DisplayName), CStr(DisplayName), IO.Path.GetFileName(src)))
            List.Add(a)
            Return a
        End Function
    End Class

    Public Class Attachment
        Friend Sub New(path As String, display As String)
            PathName = path
            DisplayName = display
        End Sub

        Public ReadOnly Property DisplayName As String
        ''' <summary>The source path given to Attachments.Add.</summary>
        Public ReadOnly Property PathName As String

        ''' <summary>File name part of the source path.</summary>
        Public ReadOnly Property FileName As String
            Get
                Return IO.Path.GetFileName(PathName)
            End Get
        End Property
    End Class

End Namespace
