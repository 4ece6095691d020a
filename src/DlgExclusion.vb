''' <summary>
''' The folders and file patterns a search leaves out. SearchPanel keeps one instance and shows it
''' again, and MainForm.OnSearch reads LstExclude and the two check boxes whether or not OK was
''' pressed, so Cancel puts back what the dialog held when it was opened.
''' </summary>
Public Class DlgExclusion
    Private mItems() As Object
    Private mProtectSystemFiles As Boolean
    Private mHidden As Boolean

    Private Sub DlgExclusion_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ReDim mItems(LstExclude.Items.Count - 1)
            LstExclude.Items.CopyTo(mItems, 0)
            mProtectSystemFiles = chkProtectSystemFiles.Checked
            mHidden = chkHidden.Checked
        End If
    End Sub

    Private Sub DlgExclusion_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult <> DialogResult.OK Then
            LstExclude.Items.Clear()
            LstExclude.Items.AddRange(mItems)
            chkProtectSystemFiles.Checked = mProtectSystemFiles
            chkHidden.Checked = mHidden
        End If
    End Sub

    ''' <summary>
    ''' Entries are stored lowercased: the search compares them with lowercased paths through the
    ''' case-sensitive StringCollection.Contains.
    ''' </summary>
    Private Sub AddEntry(ByVal entry As String)
        entry = entry.Trim.ToLower
        If entry <> "" And Not LstExclude.Items.Contains(entry) Then
            LstExclude.Items.Add(entry)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddEntry(txtExclude.Text)
        txtExclude.Clear()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim dlg As New FolderBrowserDialog
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            AddEntry(dlg.SelectedPath)
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If LstExclude.SelectedIndex >= 0 Then
            LstExclude.Items.RemoveAt(LstExclude.SelectedIndex)
        End If
    End Sub

End Class
