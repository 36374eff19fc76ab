''' <summary>
''' The activity types and activity users dialogs, each through its own OK button, and what the
''' export then writes.
''' </summary>
Public Class ActivityDialogTests

    ''' <summary>
    ''' Reads the named folder's saved items back from the mailbox file and returns their Subject
    ''' texts in file order.
    ''' </summary>
    Private Shared Function Subjects(ByVal Folder As String) As List(Of String)
        Return Items(Folder).Select(Function(e) e.<Subject>.Value).ToList
    End Function

    Private Shared Sub Choose(ByVal Dialog As formActivityTypes, ByVal TypeName As String, ByVal Choice As Integer)
        ' Relies on each type's label being immediately followed by its combo box in
        ' PanelTypes.Controls; an unknown type name makes First throw.
        Dim Index As Integer = Dialog.PanelTypes.Controls.IndexOf(Dialog.PanelTypes.Controls.OfType(Of Label).First(Function(l) l.Text = TypeName))
        CType(Dialog.PanelTypes.Controls(Index + 1), Janus.Windows.EditControls.UIComboBox).SelectedIndex = Choice
    End Sub

    <Fact>
    Public Sub TypesDialogRoutesTypesToTasksCalendarOrNowhere()
        Dim Main As formMain = StartPlugin()
        Try
            Dim Shown As New List(Of String)
            DialogAction = Sub(d)
                               Dim Dialog As formActivityTypes = CType(d, formActivityTypes)
                               ' Records the first combo's first three entries, which fix the
                               ' meaning of the indexes used below: 0 for nowhere, 1 for tasks, 2
                               ' for calendar.
                               Shown.AddRange(Enumerable.Range(0, 3).Select(Function(i) Dialog.Combos(0).Items(i).Text))
                               ' Calls are routed nowhere and to-dos to the task folder; the other
                               ' types stay at calendar, as the indexes read back below show.
                               Choose(Dialog, "Call", 0)
                               Choose(Dialog, "To-do", 1)
                               Dialog.cmdOK.PerformClick()
                           End Sub
            Main.cmdActivityTypes.PerformClick()
            Assert.Equal({AppStr.GUI.OlNone, AppStr.GUI.OlTask, AppStr.GUI.OlCalendar}, Shown)
            ExportActivities(Main)
            Assert.Equal(2, Subjects("Tasks").Count)
            Assert.All(Subjects("Tasks"), Sub(s) Assert.StartsWith("To-do: ", s))
            ' Calendar subjects begin with the masked type name before a colon, so once calls go
            ' nowhere only meetings remain there.
            Assert.Equal({"Mexting"}, Subjects("Calendar").Select(Function(s) s.Split(":"c)(0)).Distinct)

            Dim Stored As String = Logic.Config.ExportTask
            Dim Choices As New List(Of Integer)
            DialogAction = Sub(d)
                               Dim Dialog As formActivityTypes = CType(d, formActivityTypes)
                               ' The reopened dialog shows the stored routing, one combo per type:
                               ' Call at 0, To-do at 1 and the other two at 2.
                               Choices.AddRange(Dialog.Combos.Select(Function(c) c.SelectedIndex))
                               Choose(Dialog, "To-do", 2)
                               ' Cancel must discard the change just made to To-do, so the stored
                               ' task setting stays as it was.
                               Dialog.cmdCancel.PerformClick()
                           End Sub
            Main.cmdActivityTypes.PerformClick()
            Assert.Equal({0, 2, 1, 2}, Choices)
            Assert.Equal(Stored, Logic.Config.ExportTask)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub UsersDialogChoosesWhoseActivitiesAreExported()
        Dim Main As formMain = StartPlugin()
        Try
            ' Builds a dialog action that sets the Bernd Berater check box to the given state and
            ' confirms with OK.
            Dim SetBernd As Func(Of Boolean, Action(Of Form)) = Function(Checked) Sub(d)
                                                                                     Dim Dialog As formActivityUsers = CType(d, formActivityUsers)
                                                                                     Dialog.Checks.First(Function(c) c.Text = "Bernd Berater").Checked = Checked
                                                                                     Dialog.cmdOK.PerformClick()
                                                                                 End Sub
            DialogAction = SetBernd(True)
            Main.cmdActivityUsers.PerformClick()
            ExportActivities(Main)
            ' With Bernd included the calendar gets five items, among them his lunch meeting.
            Assert.Equal(5, Subjects("Calendar").Count)
            Assert.Contains(Subjects("Calendar"), Function(s) s.StartsWith("Mexting: Lunxh mexting"))

            DialogAction = SetBernd(False)
            Main.cmdActivityUsers.PerformClick()
            ExportActivities(Main)
            Assert.Equal(4, Subjects("Calendar").Count)
            ' After unchecking, only the current user's ID is stored, followed by a bar.
            Assert.Equal(Main.AM.AppFramework.CurrentUser.ID.ToString & "|", Logic.Config.ExportUsers)
        Finally
            Main.Close()
        End Try
    End Sub

End Class
