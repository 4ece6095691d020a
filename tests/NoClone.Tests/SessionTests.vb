Imports System.Windows.Forms

''' <summary>
''' Sessions, history, tips, the update check and the buy address (jobs 11 to 14).
''' </summary>
Public Class SessionTests

    ''' <summary>
    ''' Two definition settings are moved off the values the assertions expect, so the test passes
    ''' only if New Session sets them back, with MaxFileSize returning to -1.
    ''' </summary>
    <Fact>
    Public Sub NewSessionRestoresTheDefinitionDefaults()
        Global.NoClone.My.MySettings.Default.SameFileName = True
        Global.NoClone.My.MySettings.Default.MaxFileSize = 100
        Using frm As New MainForm
            frm.MnuNewSession.PerformClick()
        End Using
        Assert.False(Global.NoClone.My.MySettings.Default.SameFileName)
        Assert.Equal(-1, Global.NoClone.My.MySettings.Default.MaxFileSize)
    End Sub

    ''' <summary>New Session (File menu, and the report's New Search) leaves no folder of the last search.</summary>
    <Fact>
    Public Sub NewSessionLeavesNoFolderOfTheLastSearch()
        ' The panel sits in a shown form because a button's PerformClick raises Click only when
        ' the button can be selected, which needs it and its parents visible; pnlPaths is made
        ' visible for the same reason.
        Using frm As New Form, panel As New SearchPanel
            frm.Controls.Add(panel)
            frm.Show()
            panel.pnlPaths.Visible = True
            panel.txtPath.Text = IO.Path.GetTempPath().TrimEnd("/"c)
            panel.cmdAdd.PerformClick()
            ' The counts of both lists are summed, so the test holds whichever list cmdAdd and
            ' Button2 each fill.
            panel.txtPath.Text = Application.StartupPath
            panel.Button2.PerformClick()
            Assert.Equal(2, panel.lstPath.Items.Count + panel.lstTarget.Items.Count)
            panel.NewSession()
            Assert.Equal(0, panel.lstPath.Items.Count + panel.lstTarget.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ClearHistoryEmptiesThePathHistory()
        ' A non-empty history is stored first, so an empty one afterwards can only come from the
        ' menu command.
        Global.NoClone.My.MySettings.Default.PathListHistory = New Specialized.StringCollection From {"/tmp"}
        Using frm As New MainForm
            frm.mnuClearHistory.PerformClick()
        End Using
        Assert.Empty(Global.NoClone.My.MySettings.Default.PathListHistory)
    End Sub

    <Fact>
    Public Sub TipsComeFromTheShippedTipFile()
        ' The tip file is looked up beside the assembly that defines frmTip.
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmTip).Assembly.Location), "TIPOFDAY.TXT")
        Using frm As New frmTip
            Assert.False(frm.LoadTips(file & ".missing"))
            Assert.True(frm.LoadTips(file))
            ' The tip shown must be one whole line of the file.
            Assert.Contains(frm.lblTipText.Text, IO.File.ReadAllLines(file))
        End Using
    End Sub

    <Fact>
    Public Sub StartupCheckWaitsFourteenDaysAfterTheLastCheck()
        ' Thirteen days is one short of the fourteen-day wait, so the startup check must not run
        ' and the stored date stays as it was, even though a newer version is on offer.
        Dim lastCheck As Date = Now.AddDays(-13)
        Global.NoClone.My.MySettings.Default.LastCheckUpdate = lastCheck
        CheckUpdate("Version=99.0.00", True)
        Assert.Equal(lastCheck, Global.NoClone.My.MySettings.Default.LastCheckUpdate)
    End Sub

    <Fact>
    Public Sub SameVersionAtStartAndNoServiceFromTheMenuStaySilent()
        ' A date this old puts the wait long past, so only the same version or the missing service
        ' keeps the date unchanged.
        Dim lastCheck As New Date(2000, 1, 1)
        Global.NoClone.My.MySettings.Default.LastCheckUpdate = lastCheck
        CheckUpdate("Version=3.2.05", True) ' the service's form of assembly version 3.2.5
        CheckUpdate(Nothing, False)
        Assert.Equal(lastCheck, Global.NoClone.My.MySettings.Default.LastCheckUpdate)
    End Sub

    <Fact>
    Public Sub DecliningANewerVersionAsksAgainAboutADayLater()
        ' The guard answers No to the offer; afterwards the stored date is 13 days back, so the
        ' fourteen-day wait ends about one day later (14 - 13 = 1). The one-minute window covers
        ' the test's run time.
        Global.NoClone.My.MySettings.Default.LastCheckUpdate = New Date(2000, 1, 1)
        CheckUpdate("Version=3.2.06" & vbLf & "Critical=3.2.05" & vbLf & "Detail=Faster scans", False)
        Assert.InRange(Global.NoClone.My.MySettings.Default.LastCheckUpdate, Now.AddDays(-13).AddMinutes(-1), Now.AddDays(-13))
    End Sub

    <Fact>
    Public Sub BuyAddressFollowsNoCloneIni()
        ' The ini file lives beside the program; Finally deletes it so that later tests find none.
        Dim ini As String = IO.Path.Combine(Application.StartupPath, "NoClone.ini")
        Try
            Assert.Equal("https://www.example.com/buy", BuyAddress())
            IO.File.WriteAllLines(ini, {"[Main]", "Ref=Partner", "Track="})
            ' The Ref value appears lowercased in the address.
            Assert.Equal("https://www.example.com/buy?ref=partner", BuyAddress())
            IO.File.WriteAllLines(ini, {"[Main]", "Ref=BlueSquad", "Lang=DEU", "Track=news"})
            Assert.Equal("http://www.dupfinder.example/adseek.asp?site=news&dest=https://www.example.com/store/deu/noclone", BuyAddress())
        Finally
            IO.File.Delete(ini)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the update check against a service file holding answer (Nothing: no service). A box
    ''' it shows is answered No after a second, so a wrong branch fails the test instead of waiting.
    ''' </summary>
    Private Sub CheckUpdate(ByVal answer As String, ByVal atStartup As Boolean)
        ' With no answer, the variable is set to Nothing, which removes it, so the check finds no
        ' service.
        Dim file As String = Nothing
        If answer IsNot Nothing Then
            file = IO.Path.GetTempFileName()
            IO.File.WriteAllText(file, answer)
        End If
        Environment.SetEnvironmentVariable("NOCLONE_UPDATE_SERVICE", file)
        ' A Windows Forms timer ticks on the message loop, and a modal box runs its own loop, so
        ' Tick fires while the box is open; setting DialogResult on a modal form closes it.
        Using guard As New Timer With {.Interval = 1000}, frm As New MainForm
            AddHandler guard.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.DialogResult = DialogResult.No)
            guard.Start()
            frm.CheckUpdate(atStartup)
        End Using
        If file IsNot Nothing Then IO.File.Delete(file)
    End Sub

    ''' <summary>The address RegHelper.BuyOnline hands to the opener.</summary>
    Private Function BuyAddress() As String
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        ' Both helpers are private and shared, hence the reflection; the address is the tracking
        ' part followed by the buy part.
        Return CStr(GetType(RegHelper).GetMethod("GetTrackingURL", flags).Invoke(Nothing, Nothing)) & CStr(GetType(RegHelper).GetMethod("GetBuyURL", flags).Invoke(Nothing, Nothing))
    End Function

    ''' <summary>File > Search again while a search runs: the running search goes on to its result.</summary>
    <Fact>
    Public Sub SearchMenuDuringASearchLetsItFinish()
        Using fx As New ScanFixture, frm As New MainForm
            fx.Add("a.txt", "same")
            fx.Add("b.txt", "same")
            ' As at start: the window joins the user's database, the search panel holds the folder.
            Dim data As String = Global.Microsoft.VisualBasic.FileIO.SpecialDirectories.CurrentUserApplicationData
            IO.File.Copy(IO.Path.Combine(fx.Root, "data", "NoClone.mdb"), IO.Path.Combine(data, "NoClone.mdb"), True)
            ' Clearing the shared database makes InitDB open the copy just placed in the user's
            ' data folder.
            MainLib.gSearchDB = Nothing
            Environment.SetEnvironmentVariable("windir", IO.Path.Combine(fx.Root, "windows"))
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(MainForm).GetMethod("InitDB", flags).Invoke(frm, Nothing)
            CType(GetType(MainForm).GetField("mMainSearchPanel", flags).GetValue(frm), SearchPanel).txtPath.Text = fx.Tree
            frm.MnuSearch.PerformClick()
            ' The second click comes while the first search is still running.
            frm.MnuSearch.PerformClick()
            Dim until As Date = Now.AddSeconds(30)
            ' DoEvents lets both workers' completion handlers run; the loop gives up after 30
            ' seconds, and a.txt and b.txt must then fill two grid rows.
            Do While (frm.MainBgWork.IsBusy OrElse frm.pnlResult.BackgroundWorker1.IsBusy) AndAlso Now < until
                Application.DoEvents()
            Loop
            Assert.Equal(2, frm.pnlResult.dgvResult.RowCount)
        End Using
    End Sub
End Class
