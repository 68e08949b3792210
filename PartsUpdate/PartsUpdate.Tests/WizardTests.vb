''' <summary>
''' The start of the program: Main with its log and splash screen, and the wizard's company choice
''' from the server that the registry value names (the SQL Server stand-in, set by test.sh).
''' </summary>
Public Class WizardTests
    <Fact>
    Sub Main_LogsTheStartAndEndsWhenTheSplashIsCancelled()
        Dim nextBefore, nextAfter As Boolean
        Dim testLog = ErrorLog
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                Dim splash = Application.OpenForms.OfType(Of frmSplash)().FirstOrDefault()
                If splash Is Nothing Then Return
                timer.Stop()
                nextBefore = splash.cmdNext.Enabled
                splash.chkAccept.CheckState = CheckState.Checked
                nextAfter = splash.cmdNext.Enabled
                splash.cmdCancel.PerformClick()
            End Sub
        timer.Start()
        Main()
        timer.Dispose()
        ErrorLog = testLog

        Assert.False(nextBefore)
        Assert.True(nextAfter)
        Dim log = File.ReadAllText(Path.Combine(Application.UserAppDataPath, "UpdateLog.txt"))
        Assert.Contains("Application started", log)
        Assert.Contains("Debug = False", log)
        Assert.Contains("User cancelled at Splash  screen.", log)
    End Sub

    Private Shared Function ChooseCompany(ByVal wizard As WizardForm) As String
        ' As a click on the list does.
        wizard.lvwDatabases.Items(0).Focused = True
        wizard.cmdNext.Enabled = True
        Dialogs.Answer("", Sub() wizard.cmdNext.PerformClick())
        Return If(wizard.Panel2Source.Visible, wizard.Panel2Source, wizard.Panel1db).Name
    End Function

    <Fact>
    Sub Wizard_ListsTheCompaniesAndRefusesAnIncompatibleVersion()
        OpenCompany().Dispose()
        Using wizard As New WizardForm
            wizard.Show()
            Assert.Equal({"Demo Security Company", "Sandbox"}, wizard.lvwDatabases.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            Assert.Equal("Panel2Source", ChooseCompany(wizard))

            ' Back at the company step, a database that cannot be opened is refused too.
            wizard.cmdPrevious.PerformClick()
            Dim sTag = wizard.lvwDatabases.Items(0).Tag
            wizard.lvwDatabases.Items(0).Tag = "Data Source=127.0.0.1,1;Initial Catalog=DemoSecurity;User ID=QualelixUser;Password=x;Connect Timeout=1"
            Assert.Equal("Panel1db", ChooseCompany(wizard))
            wizard.lvwDatabases.Items(0).Tag = sTag

            Scalar("update ss_version set Version = '5.7.0.25'")
            Try
                Assert.Equal("Panel1db", ChooseCompany(wizard))
            Finally
                Scalar("update ss_version set Version = '6.0.0.5'")
            End Try
        End Using
    End Sub
End Class
