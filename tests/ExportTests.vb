''' <summary>
''' The export: CRM contacts with notes and histories, and activities, into the mail program's
''' folders, and the converters it rests on. Every run is unlicensed, so text comes out masked.
''' </summary>
Public Class ExportTests

    Private Shared Function TypeID(ByVal Main As formMain, ByVal Name As String) As String
        ' Activity type settings hold the type's GUID as text, so it is looked up by name in the
        ' CRM's type list; an unknown name makes First throw.
        Return Main.AM.AppFramework.Activities.GetActivityTypes().First(Function(t) t.Name = Name).ActivityTypeGuid.ToString
    End Function

    <Fact>
    Public Sub ExportCreatesContactsThenUpdatesThem()
        Dim Main As formMain = StartPlugin()
        Try
            Main.cmdOutlookExport.PerformClick()
            Dim Contacts As List(Of XElement) = Items("Contacts")
            Assert.Equal(4, Contacts.Count)
            ' Every exported contact carries its ID key, starting with OrgIdAddOn, in
            ' OrganizationalIDNumber, which marks it as exported.
            Assert.All(Contacts, Sub(c) Assert.StartsWith(AppStr.Logic.OrgIdAddOn, c.<OrganizationalIDNumber>.Value))
            Assert.Equal("Haxs Müxler", Contacts(0).<FullName>.Value)
            Assert.Equal("+47 (037) 1274567", Contacts(0).<BusinessTelephoneNumber>.Value)
            ' The mailbox stub saves dates in XmlConvert's form, without a time zone.
            Assert.Equal("1968-04-23T00:00:00", Contacts(0).<Birthday>.Value)
            ' The done message carries three counts; the first run has 0 in the first place and 4
            ' in the second, and the re-run below swaps them, so the first counts updated and the
            ' second created contacts.
            Assert.Equal(AppStr.HintMsg.Done & "0" & AppStr.HintMsg.Done2 & "4" & AppStr.HintMsg.Done3 & "0" & AppStr.HintMsg.Done4, Messages.Last)

            Main.cmdOutlookExport.PerformClick()
            ' Re-exporting updates the four contacts in place instead of adding copies.
            Assert.Equal(4, Items("Contacts").Count)
            Assert.Equal(AppStr.HintMsg.Done & "4" & AppStr.HintMsg.Done2 & "0" & AppStr.HintMsg.Done3 & "0" & AppStr.HintMsg.Done4, Messages.Last)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ContactRemovedByUserIsCreatedAgainOthersUpdated()
        Dim Main As formMain = StartPlugin()
        Main.cmdOutlookExport.PerformClick()
        Main.Close()
        Dim Doc As XDocument = Mailbox()
        ' Removing the first saved contact from the file acts as if the user had deleted it in the
        ' mail program.
        Doc.Descendants("Contact").First.Remove()
        Doc.Save(MailboxFile)

        Main = StartPlugin(KeepMailbox:=True)
        Try
            Main.cmdOutlookExport.PerformClick()
            Assert.Equal(4, Items("Contacts").Count)
            ' Three contacts are found again and updated, and one is made anew.
            Assert.StartsWith(AppStr.HintMsg.Done & "3" & AppStr.HintMsg.Done2 & "1" & AppStr.HintMsg.Done3, Messages.Last)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BodyHoldsMarkNotesAndHistoriesByTheirOwnDates()
        Dim Main As formMain = StartPlugin()
        Try
            ' Only the current contact is exported, so the folder holds a single item.
            Main.optCurrentContact.Checked = True
            Main.CheckBoxAddNotes.Checked = True
            Main.ComboNotesDate.Value = Now.Date.AddDays(-10)
            Main.CheckBoxAddHistory.Checked = True
            Main.ComboHistoryDate.Value = Now.Date.AddDays(-60)
            Main.cmdOutlookExport.PerformClick()
            ' CR characters are dropped from the body and the separator alike, so the split works
            ' whether lines end in CR LF or LF.
            Dim Body As String = Items("Contacts").Single.<Body>.Value.Replace(vbCr, "")
            Dim Sep As String = AppStr.Logic.NoteSeparator.Replace(vbCr, "")
            Dim Parts As String() = Body.Split({Sep}, StringSplitOptions.None)
            ' Mark, the two notes of the last ten days (newest first, RTF as plain text), then both
            ' histories of the last sixty days.
            Assert.Equal(AppStr.Logic.BodyMark, Parts(0))
            Assert.Contains("Angebot verschickt.", Parts(1))
            Assert.Contains("Fräsmaschine besprochen.", Parts(2))
            Assert.DoesNotContain("{\rtf", Body)
            Assert.EndsWith("++++++" & vbLf, Parts(2))
            Assert.Contains("Meeting held - Besuch vor Ort", Parts(3))
            Assert.Contains("Call completed - Rückruf wegen Wartungsvertrag", Parts(4))
            Assert.Equal(5, Parts.Length)

            Main.chkLastNotes.Checked = True
            Main.udNotes.Value = 1
            Main.CheckBoxAddHistory.Checked = False
            ' With only the last note and no histories, the body holds the mark and the newest
            ' note; the re-export replaces the body instead of appending to it.
            Main.cmdOutlookExport.PerformClick()
            Body = Items("Contacts").Single.<Body>.Value.Replace(vbCr, "")
            Parts = Body.Split({Sep}, StringSplitOptions.None)
            Assert.Equal(2, Parts.Length)
            Assert.Contains("Angebot verschickt.", Parts(1))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GroupWithoutChoiceExportsNothing()
        Dim Main As formMain = StartPlugin()
        Try
            Main.optGroup.Checked = True
            Main.comboGroup.SelectedIndex = -1
            Main.cmdOutlookExport.PerformClick()
            ' Without a chosen group nothing is exported, and the mailbox file is not even
            ' created.
            Assert.Equal({"Please choose a group."}, Messages)
            Assert.False(IO.File.Exists(MailboxFile))

            ' A group typed by name is accepted even though no index is selected.
            Main.comboGroup.Text = "Key Accounts"
            Main.cmdOutlookExport.PerformClick()
            Assert.Equal(2, Items("Contacts").Count)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ActivitiesGoToCalendarOrTasksByTypeAndUser()
        Dim Main As formMain = StartPlugin()
        Try
            ' To-dos go to the task folder and personal activities nowhere; the other types stay
            ' with the calendar.
            Logic.Config.ExportTask = TypeID(Main, "To-do")
            Logic.Config.ExportNone = TypeID(Main, "Personal Activity")
            ExportActivities(Main)
            ' The meeting with two contacts comes once; the cleared call, Bernd's meeting and the
            ' activity outside the range stay out.
            Dim Calendar As List(Of XElement) = Items("Calendar")
            Assert.Equal(2, Calendar.Count)
            ' Each exported activity carries the category <Act!>, which the cleanup test below
            ' shows is what gets it removed on the next export.
            Assert.All(Calendar, Sub(a) Assert.Equal("<Act!>", a.<Categories>.Value))
            Assert.Contains(Calendar, Function(a) a.<Resources>.Value = "Beamer, Besprechungsraum 1" AndAlso a.<Location>.Value = "Besprechungsraum 1")
            Assert.Contains(Calendar, Function(a) a.<Importance>.Value = "olImportanceHigh")
            Dim Tasks As List(Of XElement) = Items("Tasks")
            Assert.Equal(2, Tasks.Count)
            Assert.Contains(Tasks, Function(t) t.<Attachment>.@DisplayName = "Katalog")
            Assert.Contains(Tasks, Function(t) t.<Importance>.Value = "olImportanceLow")

            ' ExportUsers now holds Bernd's ID alone, without the bar the users dialog writes.
            Logic.Config.ExportUsers = Main.AM.AppFramework.Users.Users.First(Function(u) u.DisplayName = "Bernd Berater").ID.ToString
            ' To-do is now both the task type and a type to leave out; no task is written.
            Logic.Config.ExportNone = TypeID(Main, "To-do")
            ExportActivities(Main)
            ' The earlier "<Act!>" items are gone; Bernd's meeting is added, to-dos are left out.
            Assert.Equal(3, Items("Calendar").Count)
            Assert.Empty(Items("Tasks"))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CleanupKeepsUserItemsAndBirthdaysRecurYearly()
        ' Items the export must judge by category: Mine has <Act!> plus another category, while
        ' Old and Old task have <Act!> alone.
        IO.File.WriteAllText(MailboxFile, "<Mailbox><Store Name=""Personal Folders""><Folder Name=""Contacts"" Kind=""Contact"" />" &
            "<Folder Name=""Calendar"" Kind=""Appointment""><Appointment><Subject>Mine</Subject><Categories>&lt;Act!&gt;, Private</Categories></Appointment>" &
            "<Appointment><Subject>Old</Subject><Categories>&lt;Act!&gt;</Categories></Appointment></Folder>" &
            "<Folder Name=""Tasks"" Kind=""Task""><Task><Subject>Old task</Subject><Categories>&lt;Act!&gt;</Categories></Task></Folder></Store></Mailbox>")
        Dim Main As formMain = StartPlugin(KeepMailbox:=True)
        Try
            Main.optCurrentContact.Checked = True
            Main.chkAddBirthdayToDo.Checked = True
            ExportActivities(Main)
            Dim Calendar As List(Of XElement) = Items("Calendar")
            ' Items whose only category is <Act!> are removed; Mine survives because of its extra
            ' category and stays first.
            Assert.Equal("Mine", Calendar(0).<Subject>.Value)
            Assert.DoesNotContain(Calendar, Function(a) a.<Subject>.Value = "Old")
            Assert.Empty(Items("Tasks").Where(Function(t) t.<Subject>.Value = "Old task"))
            ' The birthday is the only all-day item; it starts on the birth date itself, recurs
            ' yearly with no end date, and links back to the contact through the contact's
            ' EntryID.
            Dim Birthday As XElement = Calendar.Single(Function(a) a.<AllDayEvent>.Value = "true")
            Assert.Equal("1968-04-23T00:00:00", Birthday.<Start>.Value)
            Assert.Equal("olRecursYearly", Birthday.<Recurrence>.<RecurrenceType>.Value)
            Assert.Equal("true", Birthday.<Recurrence>.<NoEndDate>.Value)
            Assert.Equal(Items("Contacts").Single.@EntryID, Birthday.<Link>.@EntryID)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PhoneOptionsShapeTheNumber()
        ' Builds a CRM application directly on Sample.xml, without the plugin form; its first
        ' contact is Mueller.
        Dim App As New Act.UI.ActApplication(IO.Path.Combine(Dir, "Sample.xml"))
        Dim Mueller As Act.Framework.Contacts.Contact = App.ActFramework.Contacts.GetContacts(Nothing)(0)
        ' Converts the business phone field anew on each call, so every assert sees the current
        ' Config switches.
        Dim Phone As Func(Of String) = Function() Logic.ConvertToString(App.ActFramework, Mueller, "TBL_CONTACT.BUSINESS_PHONE", AppStr.Typ.ActPhone)
        Try
            ' CountryCodePrefix sets how the country code is written: 0 after a plus sign, 1 after
            ' a double zero, 2 bare.
            Logic.Config.CountryCodePrefix = 0
            Assert.Equal("+47 (037) 1274567", Phone())
            Logic.Config.CountryCodePrefix = 1
            Assert.Equal("0079 (070) 1734567", Phone())
            Logic.Config.CountryCodePrefix = 2
            Assert.Equal("49 (030) 1237567", Phone())
            ' SuppressLeadingZeros drops the area code's leading zero; SuppressCountryCodes then
            ' drops the country code and its prefix altogether.
            Logic.Config.SuppressLeadingZeros = True
            Assert.Equal("49 (30) 1234767", Phone())
            Logic.Config.SuppressCountryCodes = True
            Assert.Equal("(37) 1274567", Phone())
        Finally
            ' Config is shared by all tests, so the switches are reset even when an assert fails.
            Logic.Config.CountryCodePrefix = 0
            Logic.Config.SuppressLeadingZeros = False
            Logic.Config.SuppressCountryCodes = False
        End Try
    End Sub

    <Fact>
    Public Sub ConvertersMaskAndParse()
        Assert.Equal("Muxller", Logic.ConvertToString("Mueller", AppStr.Typ.T_String))
        ' The slash in a phone number turns into a hyphen.
        Assert.Equal("087-12375", Logic.ConvertToString("089/12345", AppStr.Typ.ActPhone))
        Assert.Equal(New Date(2001, 2, 3), Logic.ConvertToDate(New Date(2001, 2, 3), AppStr.Typ.T_Date))
        ' A string that is not a date gives 1/1/4501, the value the mail items use for an unset
        ' date.
        Assert.Equal(New Date(4501, 1, 1), Logic.ConvertToDate("no date", AppStr.Typ.T_String))
        ' Gender is read from a single letter in either case, m for male and W for female; a whole
        ' word such as Male stays unspecified.
        Assert.Equal(Microsoft.Office.Interop.Outlook.OlGender.olMale, Logic.ConvertToGender("m", AppStr.Typ.T_String))
        Assert.Equal(Microsoft.Office.Interop.Outlook.OlGender.olFemale, Logic.ConvertToGender("W", AppStr.Typ.T_String))
        Assert.Equal(Microsoft.Office.Interop.Outlook.OlGender.olUnspecified, Logic.ConvertToGender("Male", AppStr.Typ.T_String))
        Assert.True(Logic.ConvertToBoolean(True, AppStr.Typ.ActYesNo))
        ' Of these texts, only ja counts as yes; the text true gives False.
        Assert.True(Logic.ConvertToBoolean("ja", AppStr.Typ.T_String))
        Assert.False(Logic.ConvertToBoolean("true", AppStr.Typ.T_String))
    End Sub

End Class
