Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Duplicate e-mails (job 15): a mail store of the Outlook stand-in searched through SearchSession,
''' SearchEngine and SearchDB as the program joins them.
''' </summary>
Public Class EmailTests

    <Fact>
    Public Sub MailsOfEqualSubjectAndSizeInTwoFoldersAreGrouped()
        Using fx As New ScanFixture
            Dim settings As Global.NoClone.My.MySettings = Global.NoClone.My.MySettings.Default
            settings.SameFileContent = False
            settings.SameFileExt = False
            settings.SameFileName = True
            settings.SameFileSize = True
            ' The fixture's tree is the store: each subfolder a mail folder, each file a mail.
            fx.Add("Inbox\Quarterly report.eml", "Figures for the third quarter attached.")
            fx.Add("Archive\Quarterly report.eml", "Figures for the third quarter attached.")
            ' Same subject in the same folder: kept once, not a broken scan.
            fx.Add("Inbox\Quarterly report.msg", "Same subject in the same folder, other size")
            fx.Add("Inbox\Lunch plans.eml", "Shall we meet at noon?")
            fx.Add("Archive\Lunch plans.eml", "Shall we meet at one?")
            ' Same size and a subject that differs only at its end.
            fx.Add("Archive\Quarterly review.eml", "Quarterly review invite for next week!!")
            Environment.SetEnvironmentVariable("NOCLONE_OUTLOOK_STORE", fx.Tree)

            ' Browse leaves the picked folder's path and EntryID in the path box, Add lists it, and
            ' the search path is read from the list item as MainForm.OnSearch reads it.
            Dim root As New Outlook.MAPIFolder(New Outlook.ApplicationClass().GetNamespace("MAPI"), fx.Tree)
            Dim p As New SearchEngine.SearchPath
            Using frm As New Form, panel As New SearchPanel
                frm.Controls.Add(panel)
                frm.Show()
                panel.NewSession()
                panel.RadEmails.Checked = True
                panel.txtPath.Text = root.FolderPath
                panel.txtPath.Tag = root.EntryID
                panel.txtExt.Text = "*.*"
                panel.pnlPaths.Visible = True
                panel.cmdAdd.PerformClick()
                Dim item As ListViewItem = panel.lstPath.Items(0)
                p.Path = item.Text
                p.SourceType = CType(item.ImageIndex, SearchEngine.enumSourceType)
                p.EntryId = CLng(item.Tag)
                p.Subfolder = (item.SubItems(1).Text = Resource.MyLoadResString(3000).ToString())
                p.SearchMaster = True
            End Using
            Dim args As New SearchEngine.SearchArgs
            args.PathList = {p}
            args.MinSize = -1
            args.MaxSize = Long.MaxValue
            Dim worker As New BackgroundWorker
            worker.WorkerReportsProgress = True
            Call New SearchSession().DoSearch(worker, New DoWorkEventArgs(args))
            fx.DB.ClearPaging()

            Assert.Equal(New List(Of String)({"Quarterly report", "Quarterly report"}), fx.Groups().Select(Function(r) r.Split(":"c)(0)).ToList())
            Assert.Equal(1, fx.DB.GetDupeGroupCount())
        End Using
    End Sub
End Class
