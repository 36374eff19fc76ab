''' <summary>
''' The plug-in's access to the CRM program: its framework, the application object, and lookups
''' by ID that formMain needs.
''' </summary>
Public Class ActManager
    Public App As Act.UI.ActApplication

    Public Sub New(ByVal ActApp As Act.UI.ActApplication)
        App = ActApp
    End Sub

    Public ReadOnly Property AppFramework() As Act.Framework.ActFramework
        Get
            Return App.ActFramework
        End Get
    End Property

    ''' <summary>
    ''' The language the CRM program runs in, taken from its user interface culture.
    ''' </summary>
    Public Function GetLanguage() As enumActVersion
        Select Case System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToLower
            Case "de" : Return enumActVersion.German
            Case "nl" : Return enumActVersion.Dutch
            Case "fr" : Return enumActVersion.French
            Case "es" : Return enumActVersion.Spanish
        End Select
        Return enumActVersion.US
    End Function

    Public Function GetContactByID(ByVal ID As Guid) As Act.Framework.Contacts.Contact
        Return AppFramework.Contacts.GetContactByID(ID)
    End Function

    Public Function GetGroupByID(ByVal ID As Guid) As Act.Framework.Groups.Group
        Return AppFramework.Groups.GetGroupByID(ID)
    End Function

    Public Function nz(ByVal Value As Object, ByVal ReplaceValue As Object) As Object
        Return Logic.nz(Value, ReplaceValue)
    End Function
End Class
