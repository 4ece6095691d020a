''' <summary>
''' Applies the program's registration limits and opens its purchase pages. Each check builds a new
''' CRegCode and reads isRegistered, so this class keeps no registration state of its own. The
''' file-action checks return -1 when there is no cap, or a positive cap after a yes/no prompt that
''' can lead to BuyOnline. BuyOnline joins the prefix from GetTrackingURL with the address from
''' GetBuyURL, both read from the ini file in the startup folder.
''' </summary>
Public Class RegHelper
    Public Const HomeEditionLimitedFiles As Long = 300000
    Public Const HomeEditionLimitedNetwork As Integer = 3 'file network path limit(3 for home edition)/ home edition for print only
    Public Const TrialLimitedFileAction As Integer = 30 'how many files can user act on(passed in criteria won't be deleted)

    ''' <summary>
    ''' When the OS is refused, the user is asked whether to open the product site, and End then
    ''' stops the whole process whichever button is pressed.
    ''' </summary>
    Private Shared Function CheckRunnableOS(ByVal Edition As CRegCode.enumRegType) As Boolean
        If Not RunnableOS(CRegCode.enumRegType.rtHome) Then
            Dim DialogMessage As MsgBoxResult = MsgBox(My.Resources.DialogMessage.RH_HomeOSLimit, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question)
            If DialogMessage = MsgBoxResult.Yes Then
                Diagnostics.Process.Start("http://www.dupfinder.example")
            End If
            End
        End If
    End Function

    ''' <summary>
    ''' Windows 2000 is refused when the full OS name contains "server" in any case, and version 5.2
    ''' is always refused. XP (5.1), other NT majors and non-NT platforms fall through to True.
    ''' </summary>
    Private Shared Function RunnableOS(ByVal Edition As CRegCode.enumRegType) As Boolean
        If Edition = CRegCode.enumRegType.rtNetwork Then Exit Function
        Dim OsInfo As OperatingSystem = Environment.OSVersion
        Select Case OsInfo.Platform
            Case PlatformID.Win32NT
                Select Case OsInfo.Version.Major
                    Case 5 'NT,NT core
                        Select Case OsInfo.Version.Minor
                            Case 0 'Win2k
                                If My.Computer.Info.OSFullName.ToLower.Contains("server") Then Return False
                            Case 1 'XP
                            Case 2 'Win2003
                                Return False
                        End Select
                End Select
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The dialog is modal, so the caller waits until it closes. A registered copy returns at once.
    ''' </summary>
    Public Shared Sub CheckReg()
        Dim OReg As New CRegCode()
        With OReg
            If Not .isRegistered Then
                Dim frm As New RegForm()
                frm.ShowDialog()
            End If
        End With
    End Sub

    Public Shared Function CheckNetworkPathCount(ByVal NetworkPathCount As Integer) As Boolean
        ' The check uses >=, so with the limit of 3 a count of 2 passes and a count of 3 shows the
        ' message and returns False.
        If NetworkPathCount >= HomeEditionLimitedNetwork Then
            MsgBox(String.Format(My.Resources.DialogMessage.RH_HomeNetDriveLimit, HomeEditionLimitedNetwork))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' For example, 45 marked files on an unregistered copy prompt the user and return 30,
    ''' whichever button is chosen. A registered copy, or 30 or fewer files, returns -1.
    ''' </summary>
    Public Shared Function CheckFileActionLimit(ByVal TotalMarked As Integer) As Integer
        Dim LimitFileAction As Integer = -1

        Dim OReg As New CRegCode()
        With OReg
            If Not .isRegistered Then
                If TotalMarked > TrialLimitedFileAction Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.RH_DeleteLimit, TotalMarked, TrialLimitedFileAction, vbNewLine), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Limited trial") = MsgBoxResult.Yes Then
                        BuyOnline()
                    End If
                    LimitFileAction = TrialLimitedFileAction
                End If
            End If
        End With

        Return LimitFileAction
    End Function

    ''' <summary>
    ''' This works like CheckFileActionLimit but with a fixed cap of 15. The Integer count is
    ''' compared with a Double, so 16 is the first count that triggers the cap.
    ''' </summary>
    Public Shared Function CheckFileActionLimitNTFSLink(ByVal TotalMarked As Integer) As Integer
        Dim LimitFileAction As Integer = -1

        Dim OReg As New CRegCode()
        With OReg
            If Not .isRegistered Then
                If TotalMarked > 15.0 Then
                    If MsgBox(String.Format(My.Resources.DialogMessage.RH_GroupLimit, TotalMarked, 15.0, vbNewLine), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Limited trial") = MsgBoxResult.Yes Then
                        BuyOnline()
                    End If
                    LimitFileAction = 15
                End If
            End If
        End With

        Return LimitFileAction
    End Function

    ''' <summary>
    ''' If the browser fails to launch, the message is shown to the user and not raised.
    ''' </summary>
    Public Shared Sub BuyOnline()
        Try
            Process.Start(GetTrackingURL() & GetBuyURL())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Shared Sub UpgradeOnline()
        Try
            Process.Start(My.Resources.IDR_UPGRADE_URL)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With no ini file, resource string 101 is used. Otherwise resource 5006 gets the lower-cased
    ''' Ref value appended, and three recognised Ref values swap in their own non-empty address.
    ''' </summary>
    Private Shared Function GetBuyURL() As String
        Dim BuyURL As String

        Try
            'get BuyURL from ini
            Dim OIniFile As New cInifile
            Dim IniFilePath As String = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "NoClone.ini")

            If IO.File.Exists(IniFilePath) Then
                OIniFile.Path = IniFilePath
                OIniFile.Section = "Main" : OIniFile.key = "Ref" : OIniFile.Default_Renamed = ""
                Dim sRef As String = LCase(OIniFile.Value)
                BuyURL = Resource.MyLoadResString(5006) & sRef
                If sRef = "esellerate" Then
                    Dim sBuy As String = esellerate.GetWebStoreURL("PUBLISHER_ID_PLACEHOLDER", "SKU_ID_PLACEHOLDER")
                    If sBuy <> "" Then
                        BuyURL = sBuy
                    End If
                ElseIf sRef = "digitalriver" Then
                    Dim sBuy As String = RegNow.regGetBuyURL("Example Vendor Ltd", "NoClone", "3.2")
                    If sBuy <> "" Then
                        BuyURL = sBuy
                    End If
                ElseIf sRef = "bluesquad" Then
                    OIniFile.Path = IniFilePath
                    OIniFile.Section = "Main" : OIniFile.key = "Lang" : OIniFile.Default_Renamed = "USA"
                    Dim sLang As String = LCase(OIniFile.Value)
                    ' Every "lang" in resource 5008 is replaced by the lower-cased Lang key, so
                    ' Lang=DEU gives "deu".
                    Dim sBuy1 As String = Replace(Resource.MyLoadResString(5008), "lang", sLang)
                    If sBuy1 <> "" Then BuyURL = sBuy1
                End If
            Else
                BuyURL = Resource.MyLoadResString(101)
            End If
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
        End Try

        Return BuyURL
    End Function

    ''' <summary>
    ''' The prefix ends with an open dest parameter so that the store address can be appended to it.
    ''' If Track is blank, the result stays Nothing, which &amp; treats as empty.
    ''' </summary>
    Private Shared Function GetTrackingURL() As String
        Dim TrackURL As String

        Try
            'get TrackURL from ini
            Dim OIniFile As New cInifile
            Dim IniFilePath As String = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "NoClone.ini")

            If IO.File.Exists(IniFilePath) Then
                OIniFile.Path = IniFilePath
                OIniFile.Section = "Main" : OIniFile.key = "Track" : OIniFile.Default_Renamed = ""
                If Trim(OIniFile.Value) <> "" Then
                    TrackURL = "http://www.dupfinder.example/adseek.asp?site=" & OIniFile.Value & "&dest="
                End If
            Else
                TrackURL = ""
            End If
        Catch ex As Exception
            ExpHelper.ErrorReport(ex)
        End Try

        Return TrackURL
    End Function

End Class
