''' <summary>
''' The start: the CRM host loads the plug-in, and its window reads the CRM fields into the
''' mapping grid and the mail program's folders into the three lists.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartFillsMappingGridAndFolderLists()
        Dim Main As formMain = StartPlugin()
        Try
            ' The title is the name, a version with two decimal places and the Demo marker.
            Assert.Matches("^ActLook \d+\.\d\d \(Demo\)$", Main.Text)
            Dim Table As DataTable = Logic.DataSet_ActLookLinks.Tables(0)
            ' The grid has one row per Outlook field. Full name starts mapped to the CRM full-name
            ' field, and the third e-mail address starts unmapped.
            Assert.Equal(Logic.OutlookFields.Count, Table.Rows.Count)
            Dim Row As Integer = Logic.OutlookFields.IndexByFieldName(AppStr.Ol.Cls.FullName)
            Dim Display As String = Logic.ActFields(Logic.ActFields.IndexByFieldName("TBL_CONTACT.FULLNAME")).DisplayName
            Assert.Equal(Display, Table.Rows(Row)(1))
            Assert.Equal(AppStr.GUI.ValueNoActField, Table.Rows(Logic.OutlookFields.IndexByFieldName(AppStr.Ol.Cls.Email3Address))(1))

            ' With the mailbox file cleared, the three lists pick their folders under Personal
            ' Folders, and no message box appears.
            Assert.Equal("\Personal Folders\Contacts", Main.ComboOutlookFolder.Text)
            Assert.Equal("\Personal Folders\Calendar", Main.comboOutlookFolderCalendar.Text)
            Assert.Equal("\Personal Folders\Tasks", Main.comboOutlookFolderTask.Text)
            Assert.Empty(Messages)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StartWithoutContactFolderShowsMessage()
        ' This mailbox has a calendar but no contacts folder. KeepMailbox stops StartPlugin from
        ' deleting the file, so the start leaves the contact list empty and shows exactly the
        ' no-folder message.
        IO.File.WriteAllText(MailboxFile, "<Mailbox><Store Name=""Mail""><Folder Name=""Calendar"" Kind=""Appointment"" /></Store></Mailbox>")
        Dim Main As formMain = StartPlugin(KeepMailbox:=True)
        Try
            Assert.Equal(0, Main.ComboOutlookFolder.Items.Count)
            Assert.Equal({AppStr.ErrorMsg.NoOutlookFolder}, Messages)
        Finally
            Main.Close()
        End Try
    End Sub

End Class
