''' <summary>
''' The licence state and what the window shows of it. No key is made: every key here fails, so
''' every run stays unlicensed.
''' </summary>
Public Class LicenceTests

    ''' <summary>
    ''' Writes a temporary key file with the given first and third name fields. Its key string never
    ''' validates, so a Licenser built on it stays unlicensed, and only the third field decides the
    ''' trial state.
    ''' </summary>
    Private Shared Function KeyFile(ByVal Name1 As String, ByVal Name3 As String) As String
        Dim Name As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(Name, "<license><name1>" & Name1 & "</name1><name2>Example Ltd</name2><name3>" & Name3 & "</name3><regkey>XXXXX-XX-XXXXXX-XXXX</regkey></license>")
        Return Name
    End Function

    <Fact>
    Public Sub LicenserRules()
        ' A path that does not exist gives neither a licence nor a trial limit.
        Dim Missing As New Licenser(22, IO.Path.Combine(Dir, "no-such.lic"))
        Assert.False(Missing.Licensed)
        Assert.False(Missing.IsTrialLimited)

        ' A file whose content is not key XML also leaves the licence off.
        Dim Broken As String = IO.Path.GetTempFileName
        IO.File.WriteAllText(Broken, "not a key file")
        Assert.False(New Licenser(22, Broken).Licensed)

        ' A readable file with an empty third field still exposes its parsed first name through
        ' KeyData, but it counts as neither licensed nor trial-limited.
        Dim WrongKey As New Licenser(22, KeyFile("Jane Doe", ""))
        Assert.False(WrongKey.Licensed)
        Assert.Equal("Jane Doe", WrongKey.KeyData.Name1)
        Assert.False(WrongKey.IsTrialLimited)

        ' The demo prefix followed by a day already passed marks a trial that has ended, and the
        ' raw text is kept in OrgName3.
        Dim TrialOver As New Licenser(22, KeyFile("Jane Doe", "Full Demo until : 31.12.2000"))
        Assert.True(TrialOver.IsTrialLimited)
        Assert.True(TrialOver.IsTrialOver)
        Assert.False(TrialOver.Licensed)
        Assert.Equal("Full Demo until : 31.12.2000", TrialOver.KeyData.OrgName3)

        ' The day is written as dd.MM.yyyy, the form the prefix is followed by above, ten days
        ' ahead, so the trial is limited but not over.
        Dim TrialRunning As New Licenser(22, KeyFile("Jane Doe", "Full Demo until : " & Now.AddDays(10).ToString("dd.MM.yyyy")))
        Assert.True(TrialRunning.IsTrialLimited)
        Assert.False(TrialRunning.IsTrialOver)
        Assert.False(TrialRunning.Licensed)
    End Sub

    <Fact>
    Public Sub NfrLabelDemoTitleAndRegisterTries()
        ' gLicenser is shared and read when the plug-in starts, so it is swapped before
        ' StartPlugin and restored in Finally.
        Dim Original As Licenser = gLicenser
        gLicenser = New Licenser(22, KeyFile("Reseller NFR", ""))
        ' Resets the counter, so the expected count below comes only from this test's clicks.
        Logic.LicTryouts = 0
        Dim Main As formMain = StartPlugin()
        Try
            Assert.True(Main.lblNFR.Visible)
            Assert.EndsWith("'Reseller NFR' / 0 licensed user(s)] (Demo)", Main.Text)
            Assert.Equal(AppStr.GUI.LabelReg_Unregistered, Main.LabelRegistered.Text)
            ' The register button lives on this tab, which is shown and selected before it is
            ' clicked.
            Main.UiTabPage5.TabVisible = True
            Main.MainTab.SelectedTab = Main.UiTabPage5
            ' After two clicks the button still shows. After the third it is hidden, while
            ' LicTryouts reads 2.
            Main.cmdRegister.PerformClick()
            Main.cmdRegister.PerformClick()
            Assert.True(Main.cmdRegister.Visible)
            Main.cmdRegister.PerformClick()
            Assert.False(Main.cmdRegister.Visible)
            Assert.Equal(2, Logic.LicTryouts)
            ' Splitting on the marker and skipping the first piece leaves one piece per
            ' occurrence, so Single proves the failed tries never appended the Demo marker again.
            Assert.Single(Main.Text.Split({" (Demo)"}, StringSplitOptions.None).Skip(1))
        Finally
            Main.Close()
            gLicenser = Original
        End Try
    End Sub

End Class
