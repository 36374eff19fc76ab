Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the plug-in the way the CRM host does, on a data file and a mailbox file of the test's
''' own, and answers the message boxes it shows.
''' </summary>
Public Module TestHost

    Public ReadOnly Dir As String = Application.StartupPath
    Public ReadOnly PluginDir As String = IO.Path.Combine(Dir, "Plugins")
    Public ReadOnly MailboxFile As String = IO.Path.Combine(Dir, "TestMailbox.xml")

    ''' <summary>Texts of the message boxes shown since the last start, in order.</summary>
    Public Messages As New List(Of String)
    ''' <summary>The answer given to each question (Yes/No boxes); others get OK.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    ''' <summary>What to do in the next dialog of the plug-in's own that opens; used once.</summary>
    Public DialogAction As Action(Of Form)

    Private ReadOnly ConfigDefaults As Dictionary(Of FieldInfo, Object) = GetType(Logic.Config).GetFields(BindingFlags.Public Or BindingFlags.Static).ToDictionary(Function(f) f, Function(f) f.GetValue(Nothing))
    Private BoxTimer As Timer

    ''' <summary>
    ''' Clears the settings files and the mailbox (unless kept) and the shared settings, then loads
    ''' the plug-in on the data file and waits until its start has run.
    ''' </summary>
    Public Function StartPlugin(Optional ByVal DataFile As String = Nothing, Optional ByVal KeepMailbox As Boolean = False, Optional ByVal KeepSettings As Boolean = False) As formMain
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        ' The closed windows' fonts and images are finalized now, while nothing draws: one run ended
        ' in a libgdiplus heap corruption found while the finalizer thread freed a font.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        IO.Directory.CreateDirectory(PluginDir)
        For Each f As String In IO.Directory.GetFiles(PluginDir, "ActLook_*")
            If Not KeepSettings Then IO.File.Delete(f)
        Next
        If Not KeepMailbox Then IO.File.Delete(MailboxFile)
        Environment.SetEnvironmentVariable("OUTLOOK_MAILBOX", MailboxFile)
        For Each d In ConfigDefaults
            d.Key.SetValue(Nothing, d.Value)
        Next
        Messages.Clear()
        ' A Windows Forms timer ticks on the thread that made it: one for each start.
        If BoxTimer IsNot Nothing Then BoxTimer.Dispose()
        BoxTimer = New Timer With {.Interval = 20}
        AddHandler BoxTimer.Tick, AddressOf BoxTimer_Tick
        BoxTimer.Start()

        Dim Plugin As New ActLookPlugin
        Plugin.OnLoad(New Act.UI.ActApplication(If(DataFile, IO.Path.Combine(Dir, "Sample.xml"))))
        Dim Main As formMain = Application.OpenForms.OfType(Of formMain).Last
        Do While Main.TimerStart.Enabled
            Application.DoEvents()
        Loop
        Return Main
    End Function

    ''' <summary>Runs the UI message loop for a while, so timers and late events are handled.</summary>
    Public Sub Pump(Optional ByVal Milliseconds As Integer = 100)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Private Sub BoxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim Buttons As MessageBoxButtons = CType(f.GetType.GetField("msgbox_buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                f.DialogResult = If(Buttons = MessageBoxButtons.YesNo, Answer, DialogResult.OK)
            ElseIf f.Modal AndAlso f.Visible AndAlso DialogAction IsNot Nothing Then
                Dim Action As Action(Of Form) = DialogAction
                DialogAction = Nothing
                Action(f)
            End If
        Next
    End Sub

    ''' <summary>The mailbox file as XML, as the mail stand-in last wrote it.</summary>
    Public Function Mailbox() As XDocument
        Return XDocument.Load(MailboxFile)
    End Function

    ''' <summary>The items of the mailbox folder of this name, without its subfolders.</summary>
    Public Function Items(ByVal Folder As String) As List(Of XElement)
        Return Mailbox().Descendants("Folder").First(Function(f) f.@Name = Folder).Elements().Where(Function(e) e.Name <> "Folder").ToList
    End Function

    ''' <summary>Exports with activities from today to two weeks ahead.</summary>
    Public Sub ExportActivities(ByVal Main As formMain)
        Main.CheckBoxAddActivities.Checked = True
        Main.ComboActivityDate.Value = Now.Date
        Main.ComboActivityDateEnd.Value = Now.Date.AddDays(14)
        Main.cmdOutlookExport.PerformClick()
    End Sub

End Module
