''' <summary>
''' Deleting the exported contacts from the chosen folder, and re-reading the folder lists.
''' </summary>
Public Class DeleteRefreshTests

    ''' <summary>
    ''' Collects FullName from every Contact element in the whole mailbox file, whichever folder
    ''' holds it.
    ''' </summary>
    Private Shared Function ContactNames() As List(Of String)
        Return Mailbox().Descendants("Contact").Select(Function(c) c.<FullName>.Value).ToList
    End Function

    <Fact>
    Public Sub DeleteRemovesOnlyExportedContacts()
        Dim Main As formMain = StartPlugin()
        Main.cmdOutlookExport.PerformClick()
        Main.Close()
        Dim Doc As XDocument = Mailbox()
        ' Adds a contact by hand that has no OrganizationalIDNumber, like one the user made in the
        ' mail program.
        Doc.Descendants("Folder").First(Function(f) f.@Name = "Contacts").Add(<Contact><FullName>Mine</FullName></Contact>)
        Doc.Save(MailboxFile)

        ' Restarts on the edited file, as KeepMailbox is set.
        Main = StartPlugin(KeepMailbox:=True)
        Try
            ' Declining the confirmation must leave all five contacts: the four exported ones and
            ' Mine.
            Answer = DialogResult.No
            Main.cmdOutlookDelete.PerformClick()
            Assert.Equal(5, ContactNames.Count)

            Answer = DialogResult.Yes
            Main.cmdOutlookDelete.PerformClick()
            Assert.Equal({"Mine"}, ContactNames)
            ' One delete request per click, then a done message counting the four removed
            ' contacts; the hand-made one is kept.
            Assert.Equal({AppStr.Request.Delete, AppStr.Request.Delete, AppStr.HintMsg.Done & "4" & AppStr.HintMsg.Deleted}, Messages)

            Main.ComboOutlookFolder.Items.Clear()
            ' A typed path that names no folder of the mailbox must end in the no-folder error.
            Main.ComboOutlookFolder.Text = "\Elsewhere"
            Main.cmdOutlookDelete.PerformClick()
            Assert.Equal(AppStr.ErrorMsg.NoFolderChoosen, Messages.Last)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteEnabledFollowsSettings()
        Dim SharedCfg As String = IO.Path.Combine(PluginDir, "ActLook.cfg")
        IO.Directory.CreateDirectory(PluginDir)
        ' A shared config file in the plugin folder with DeleteEnabled set to False must disable
        ' the delete button; the file is removed afterwards so other tests start without it.
        IO.File.WriteAllText(SharedCfg, "<ActLookConfig><DeleteEnabled>False</DeleteEnabled></ActLookConfig>")
        Try
            Dim Main As formMain = StartPlugin()
            Assert.False(Main.cmdOutlookDelete.Enabled)
            Main.Close()
        Finally
            IO.File.Delete(SharedCfg)
        End Try
    End Sub

    <Fact>
    Public Sub RefreshRereadsFoldersKeepingTheChoice()
        IO.File.WriteAllText(MailboxFile, "<Mailbox><Store Name=""S""><Folder Name=""Contacts"" Kind=""Contact"" /><Folder Name=""Cal"" Kind=""Appointment"" /><Folder Name=""Tasks"" Kind=""Task"" /></Store></Mailbox>")
        Dim Main As formMain = StartPlugin(KeepMailbox:=True)
        Try
            ' The file changes after start-up: Contacts gains the subfolders Friends and Old, and
            ' a second calendar folder, Archive, appears.
            IO.File.WriteAllText(MailboxFile, "<Mailbox><Store Name=""S""><Folder Name=""Contacts"" Kind=""Contact""><Folder Name=""Friends"" Kind=""Contact"" /><Folder Name=""Old"" Kind=""Contact"" /></Folder>" &
                "<Folder Name=""Archive"" Kind=""Appointment"" /><Folder Name=""Cal"" Kind=""Appointment"" /><Folder Name=""Tasks"" Kind=""Task"" /></Store></Mailbox>")
            Main.ComboOutlookFolder.SelectedIndex = 0
            Main.comboOutlookFolderCalendar.SelectedIndex = 0
            ' SuppressFolders takes semicolon-separated full paths; \S\Contacts\Old is hidden, and
            ' \Other matches no folder.
            Logic.Config.SuppressFolders = "\S\Contacts\Old;\Other"

            Logic.ProgbarMode = True
            ' While ProgbarMode is set, the refresh leaves the list as it was, with one entry.
            Main.cmdRefresh.PerformClick()
            Logic.ProgbarMode = False
            Assert.Equal(1, Main.ComboOutlookFolder.Items.Count)

            Main.cmdRefresh.PerformClick()
            Dim Names As New List(Of String)
            For i As Integer = 0 To Main.ComboOutlookFolder.Items.Count - 1
                Names.Add(Main.ComboOutlookFolder.Items(i).Text)
            Next
            ' Paths are the store and then each folder, each after a backslash; Old stays out, and
            ' the chosen Contacts folder is still selected.
            Assert.Equal({"\S\Contacts\Friends", "\S\Contacts"}, Names)
            Assert.Equal("\S\Contacts", Main.ComboOutlookFolder.Text)
            Assert.Equal("\S\Archive", Main.comboOutlookFolderCalendar.Text)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub IDKeysAreRecognised()
        ' An ID key is OrgIdAddOn followed by a GUID; a number after the prefix, blanks or other
        ' text are not ID keys.
        Assert.True(Logic.IsIDKey(AppStr.Logic.OrgIdAddOn & Guid.NewGuid.ToString))
        Assert.False(Logic.IsIDKey(AppStr.Logic.OrgIdAddOn & "4711"))
        Assert.False(Logic.IsIDKey("  "))
        Assert.False(Logic.IsIDKey("K-12"))
        ' Old keys are 24 hexadecimal digits in either case; a non-hex character or only 16 digits
        ' fail.
        Assert.True(Logic.IsOldIDKey("0123456789abcdefABCDEF01"))
        Assert.False(Logic.IsOldIDKey("0123456789abcdefABCDEF0G"))
        Assert.False(Logic.IsOldIDKey("0123456789abcdef"))
    End Sub

End Class
