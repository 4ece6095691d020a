' Shows a summary panel with the report text and the search criteria, built from the current
' My.Settings values. The Back and New Search buttons only raise events, so the container that
' handles OnBack and OnNewSearch decides what happens next. The link labels hand off to MainForm
' actions and to the log-file viewer. Neither the constructor nor Load builds the summary text, so
' the owner must call RefreshSearchCriteria whenever the panel is shown or the settings change.
Imports NoClone.com.clone.MyUtility
Public Class ReportPanel
    Inherits BasePane


    ''' <summary>
    ''' These events pass on the original button sender and arguments, so handlers receive the
    ''' button, not the panel.
    ''' </summary>
    Public Event OnBack(ByVal sender As Object, ByVal e As EventArgs)
    Public Event OnNewSearch(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CaptionText = My.Resources.DialogMessage.RP_CaptionText
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        RaiseEvent OnBack(sender, e)
    End Sub

    Private Sub btnNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click
        RaiseEvent OnNewSearch(sender, e)
    End Sub

    ''' <summary>
    ''' The panel keeps no state for this link and relies on MainForm to carry out the action.
    ''' </summary>
    Private Sub LnkSmartMarker_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSmartMarker.LinkClicked
        MainForm.DoSmartMarker()
    End Sub

    Private Sub LnkSaveSpace_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSaveSpace.LinkClicked
        MainForm.DoSaveSpace()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        AppLogHelper.OpenLogFile()
    End Sub

    Private Sub ReportPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Rebuilds both labels from scratch each time, so calling it again never duplicates lines.
    ''' </summary>
    Public Sub RefreshSearchCriteria()
        Me.lblReport.Text = String.Concat( _
              My.Resources.DialogMessage.RP_MainReport1, vbCrLf, _
              My.Resources.DialogMessage.RP_MainReport2, vbCrLf, _
              My.Resources.DialogMessage.RP_MainReport3, vbCrLf, _
              My.Resources.DialogMessage.RP_MainReport4, vbCrLf, _
              My.Resources.DialogMessage.RP_MainReport5)
        ' The joined resource lines act as one format string, and the current error count from
        ' AppLogHelper fills its placeholder.
        lblReport.Text = String.Format(lblReport.Text, AppLogHelper.GetNumOfError)
        ' Clearing first is what makes repeated refreshes safe, because every later line appends
        ' with &=.
        Me.LabelSearchCriteria.Text = ""
        Me.LabelSearchCriteria.Text &= vbCrLf & My.Resources.DialogMessage.RP_DupeDefinition
        If My.Settings.SameFileContent Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_DupeFileContent
        If My.Settings.SameFileDate Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_DupeModifiedDate
        If My.Settings.SameFileExt Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_DupeFileExt
        If My.Settings.SameFileName Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_DupeFileName
        If My.Settings.SameFileSize Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_DupeFileSize


        ' Adds an empty line between the duplicate-definition block and the filter block.
        Me.LabelSearchCriteria.Text &= vbCrLf
        Me.LabelSearchCriteria.Text &= vbCrLf & My.Resources.DialogMessage.RP_FilterRange

        ' A value of -1 is treated as no limit and adds no line; for example, 500 adds " - " plus
        ' the label and "500KB".
        If My.Settings.MaxFileSize <> -1 Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_MaxFileSize & CStr(My.Settings.MaxFileSize) & "KB"
        If My.Settings.MinFileSize <> -1 Then Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_MinFileSize & My.Settings.MinFileSize & "KB"

        ' A value of 0, or any value outside 1 to 4, adds nothing to the criteria list.
        Select Case My.Settings.ModDate
            Case 0 '/ do nothing
            Case 1 : Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate1
            Case 2 : Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate2
            Case 3 : Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate3
            Case 4
                Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate4
            Case Else
        End Select
        ' The heading is added once if either bound is set, and each bound that is set then
        ' follows on the same line.
        If My.Settings.ModDateFrom <> Nothing Or My.Settings.ModDateTo <> Nothing Then
            Me.LabelSearchCriteria.Text &= vbCrLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate
            If My.Settings.ModDateFrom <> Nothing Then Me.LabelSearchCriteria.Text &= My.Resources.DialogMessage.RP_From & CStr(My.Settings.ModDateFrom) & " "
            If My.Settings.ModDateTo <> Nothing Then Me.LabelSearchCriteria.Text &= My.Resources.DialogMessage.RP_To & CStr(My.Settings.ModDateTo) & " "
        End If
        '/ no need to show folder   
    End Sub

End Class
