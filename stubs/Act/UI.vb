' Stand-in for the CRM program the plug-in runs in: its application object, the state of its
' window (current contact and lookup) and the interface its plug-ins implement.

Namespace Act.UI

    ''' <summary>What the CRM program calls on a plug-in: OnLoad with its application object, OnUnLoad on exit.</summary>
    Public Interface IPlugin
        Sub OnLoad(ByVal app As ActApplication)
        Sub OnUnLoad()
    End Interface

    ''' <summary>The running CRM program with one open database.</summary>
    Public Class ActApplication
        Public ReadOnly Property ActFramework As Act.Framework.ActFramework
        Public ReadOnly Property ApplicationState As New ApplicationState
        Public ReadOnly Property ProductName As String
        Public ReadOnly Property ProductVersion As String

        ''' <summary>Opens the database held in the given data file (format: see DataFile.vb).</summary>
        Public Sub New(ByVal dataFileName As String)
            Dim loaded As Act.Framework.DataFile = Act.Framework.DataFile.Load(dataFileName)
            ActFramework = loaded.Framework
            ProductName = loaded.ProductName
            ProductVersion = loaded.ProductVersion
            ApplicationState.CurrentContact = loaded.CurrentContact
            ApplicationState.CurrentContactList = loaded.CurrentLookup
        End Sub
    End Class

    ''' <summary>What the user has open: the contact shown and the contacts of the current lookup.</summary>
    Public Class ApplicationState
        Public Property CurrentContact As Act.Framework.Contacts.Contact
        Public Property CurrentContactList As Act.Framework.Contacts.ContactList
    End Class

End Namespace
