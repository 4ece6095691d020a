' Shows the registration dialog. On load it fills its captions from string resources, then asks
' CRegCode for the registration type. For an unregistered copy it counts trial days from a day
' number kept in the user settings store, and either shows the days left in the title or switches
' to the expired layout. Pressing OK checks the entered name and code through the same CRegCode
' instance; if they pass, it stores both under the application title and closes with OK. The Try
' button hides the dialog, or ends the program once the expired layout has given it an Abort
' result, and a serializable exception type is declared alongside.
Option Strict Off
Option Explicit On
Partial Public Class RegForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A single validator per form, used by both the load handler and the OK handler.
    ''' </summary>
    Private RegCode As New CRegCode

    Public Const MaxTrialDay As Short = 30
    ''' <summary>
    ''' Whole days elapsed since the first recorded run; it stays 0 for registered copies and only
    ''' holds a real count after load has run.
    ''' </summary>
    Public nTrialDay As Single
    Private Sub cmdBuy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuy.Click
        ' Any error from starting the purchase is ignored.
        On Error Resume Next
        RegHelper.BuyOnline()
    End Sub
    Private Sub cmdTry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTry.Click
        Try
            ' When the trial has expired, load gives this button a DialogResult of Abort, and
            ' WinForms copies that to the form on click, so this branch ends the whole application
            ' instead of just hiding the dialog.
            If Me.DialogResult = System.Windows.Forms.DialogResult.Abort Then
                End
            End If
            Me.Hide()
        Catch ex As Exception
            Call ExpHelper.ErrorReport(ex)
        End Try
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim sRegCode1 As String
        Dim sRegCode2 As String
        Try
            sRegCode1 = txtRegCode1.Text
            sRegCode2 = txtRegCode2.Text
            ' The name and code are checked as a pair, and only a passing pair is persisted.
            If RegCode.isValRegCode(sRegCode1, sRegCode2) = True Then
                SaveSetting(My.Application.Info.Title, "Reg", "UserName", sRegCode1)
                SaveSetting(My.Application.Info.Title, "Reg", "RegCode", sRegCode2)

                MsgBox(My.Resources.Resources.ResourceManager.GetString("str" & 1247), MsgBoxStyle.Information, My.Resources.Resources.ResourceManager.GetString("str" & 1248))

                ' Setting OK before hiding lets a caller that showed this dialog modally see that
                ' registration succeeded.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Hide()
            Else
                MsgBox(My.Resources.Resources.ResourceManager.GetString("frmReg_cmdOK_Click_InvalidRegCode") & My.Resources.Resources.IDR_EMAIL & My.Resources.Resources.ResourceManager.GetString("str" & 4001) & " " & vbNewLine & vbNewLine & My.Resources.Resources.ResourceManager.GetString("str" & 1250) & vbNewLine & vbNewLine & My.Resources.Resources.ResourceManager.GetString("str" & 1251), MsgBoxStyle.Information, My.Resources.Resources.ResourceManager.GetString("str" & 1252))
                ' The name box is refocused and selected so the user can retype it at once.
                txtRegCode1.Focus()
                txtRegCode1.SelectAll()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub frmReg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sSig As String
        Try
            ' Localized captions must be set first, because the Home and trial branches below
            ' overwrite them or append to them.
            InitLocale()
            If RegCode.GetRegType() = CRegCode.enumRegType.rtHome Then
                lblIntro.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1253)
                lblEnterReg.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1254)
                cmdTry.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1256)
            End If

            If RegCode.GetRegType() = CRegCode.enumRegType.rtNotReg Then
                sSig = GetSetting("NC4", "Sig", "Sig", "")
                ' On the first run the current day is stored, but sSig is still empty, so Val
                ' gives 0 and that run counts as day 0.
                If sSig = "" Then SaveSetting("NC4", "Sig", "Sig", Int(Now.ToOADate))

                If Val(sSig) = 0 Then
                    nTrialDay = 0
                Else
                    ' Counts whole days since the stored day: with 45000 stored and now at
                    ' 45010.6, Int gives 10, and the title later shows 30 - 10 = 20 days left.
                    nTrialDay = Int(CSng(Now.ToOADate) - Val(sSig))
                End If
                ' More than 30 elapsed days counts as expired, and so does a stored day more than
                ' one day in the future, such as an elapsed value of -2.
                If nTrialDay > MaxTrialDay Or nTrialDay < -1 Then
                    LblExpired.Visible = True
                    lblIntro.Visible = False
                    cmdTry.Text = "Exit"
                    Me.Text = "Trial Expired - if mistakes, contact cs@cyrilio.com"
                    cmdTry.DialogResult = System.Windows.Forms.DialogResult.Abort
                Else
                    Me.Text = Me.Text & " " & My.Resources.Resources.ResourceManager.GetString("str" & 4004) & " " & Int(MaxTrialDay - nTrialDay) & My.Resources.Resources.ResourceManager.GetString("str" & 1257)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub lblReg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReg.Click
        On Error Resume Next
        ' Opens the reg.htm topic inside NoClone.chm in the executable's folder, and any failure
        ' is ignored.
        HTMLHelp_BaseCall(System.IntPtr.Zero, System.Windows.Forms.Application.StartupPath & "\NoClone.chm::/reg.htm", 0, 0)
    End Sub

    Private Sub txtRegCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRegCode1.KeyPress, txtRegCode2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Both boxes share this handler, but keys are upper-cased only while the first box holds
        ' fewer than 17 characters; after that they pass through unchanged.
        If Len(txtRegCode1.Text) < 17 Then
            KeyAscii = Asc(UCase(Chr(KeyAscii)))
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
    End Sub
    Private Sub InitLocale_FontFormat()
        Dim ctCtrl As System.Windows.Forms.Control
        Dim FileName As String

        FileName = My.Resources.Resources.ResourceManager.GetString("str" & 10)
        Select Case FileName
            Case "Jp"
                For Each ctCtrl In Controls
                    With ctCtrl
                        If TypeName(ctCtrl) <> "ListView" And TypeName(ctCtrl) <> "ImageList" And TypeName(ctCtrl) <> "Timer" And TypeName(ctCtrl) <> "Image" And TypeName(ctCtrl) <> "ProgressBar" And TypeName(ctCtrl) <> "Menu" Then

                        End If
                    End With
                Next ctCtrl
        End Select

    End Sub
    Private Sub InitLocale_String()
        Text = My.Resources.Resources.ResourceManager.GetString("str" & 1258)
        lblEnterReg.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1259)
        LblExpired.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1260)
        lblIntro.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1261)
        lblReg.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1263)
        lblRegCodeRecovery.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1265)
        cmdTry.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1266)
        cmdOK.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1267)
        cmdBuy.Text = My.Resources.Resources.ResourceManager.GetString("str" & 1178)
    End Sub
    Public Sub InitLocale()
        ' Captions are set first, then the font handling runs.
        InitLocale_String()
        InitLocale_FontFormat()
    End Sub

    Private Sub LnkLostReg_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLostReg.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://support.example/fwdlink.aspx?link=lost_reg")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub txtRegCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRegCode1.TextChanged

    End Sub
End Class
''' <summary>
''' An exception type with the usual message, inner-exception and deserialization constructors.
''' </summary>
<Serializable()> Public Class HomeEditionLimitedException
    Inherits ApplicationException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As System.Exception)
        MyBase.New(message, inner)
    End Sub
    ''' <summary>
    ''' This constructor lets the exception be rebuilt when it is deserialized.
    ''' </summary>
    Public Sub New( _
       ByVal info As System.Runtime.Serialization.SerializationInfo, _
       ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class
