' Shows a message box whose caller sets IconType, Message and Title before showing it, because
' Load reads those fields. Load first applies localized fonts and button texts, then fills in the
' message, caption and icon layout. Each button stores its outcome in Rtn and closes the form, so
' the caller reads Rtn afterwards. Any runtime error is passed to MainLib.ReportError with a
' resource-keyed message.
Option Strict Off
Option Explicit On
Friend Class frmMyMsgBox
   Inherits System.Windows.Forms.Form
    Enum enumIconType
        icoNo = 0
        icoWarning = 1
        icoTips = 2
    End Enum

    Enum enumMyMsgBoxRtn
        rtnUnchecked = 0
        rtnChecked = 1
        RtnCancel = 2
    End Enum

    Public IconType As enumIconType
    Public Message As String
    Public Title As String
    ''' <summary>
    ''' Starts at rtnUnchecked (0), the enum default, so closing the form any other way reads as
    ''' unchecked.
    ''' </summary>
    Public Rtn As enumMyMsgBoxRtn

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        On Error GoTo ErrHandler

        ' Cancel ignores the checkbox state.
        Rtn = enumMyMsgBoxRtn.RtnCancel
        Me.Close()
        Exit Sub
ErrHandler:
        MainLib.ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_cmdCancel_ClickError))
    End Sub

    Private Sub frmMyMsgBox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler

        ' This must run before the caption is set, because InitLocale_String overwrites Me.Text
        ' with the localized dialog caption.
        InitLocale()

        Me.lblMsg.Text = Message
        If Title = "" Then
            Me.Text = My.Application.Info.Title
        Else
            Me.Text = Title
        End If

        ' icoNo shows no image and keeps both buttons.
        Select Case IconType
            Case enumIconType.icoTips
                Me.imgTips.Visible = True
                Me.cmdCancel.Visible = False
                ' With Cancel hidden, OK is centred on the form's outer width, for example (300 -
                ' 75) / 2 = 112.5 pixels, with the value converted through twips and back.
                Me.OKButton.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(Me.OKButton.Width)) / 2)
            Case enumIconType.icoWarning
                Me.imgWarning.Visible = True
        End Select

        Exit Sub
ErrHandler:
        MainLib.ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_frmMyMsgBoxForm_LoadError))
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        On Error GoTo ErrHandler

        ' IIf returns Object, so CType converts the result back to the enum.
        Rtn = CType(IIf(chkDontShow.CheckState = System.Windows.Forms.CheckState.Checked, enumMyMsgBoxRtn.rtnChecked, enumMyMsgBoxRtn.rtnUnchecked), enumMyMsgBoxRtn)
        Me.Close()
        Exit Sub
ErrHandler:
        MainLib.ReportError(Err.Number, My.Resources.ResourceManager.GetString("str" & Common_OKButtonClickError))
    End Sub
    Private Sub InitLocale_FontFormat()
        Dim objCont As System.Windows.Forms.Control
        Dim sLangCode As String

        ' Only the "Jp" code changes fonts, and any other value keeps the designer fonts.
        sLangCode = My.Resources.ResourceManager.GetString("str" & Version)
        Select Case sLangCode
            Case "Jp"
                For Each objCont In Me.Controls
                    ' This loop covers only the form's direct child controls, skipping the listed
                    ' type names.
                    If (TypeName(objCont) <> "ListView") And (TypeName(objCont) <> "ImageList") And (TypeName(objCont) <> "Timer") And (TypeName(objCont) <> "Image") And (TypeName(objCont) <> "ProgressBar") And (TypeName(objCont) <> "Menu") Then
                        objCont.Font = VB6.FontChangeGdiCharSet(objCont.Font, CByte(My.Resources.ResourceManager.GetString("str" & Common_JpCharSet)))
                        objCont.Font = VB6.FontChangeName(objCont.Font, My.Resources.ResourceManager.GetString("str" & Common_JpFont))
                    End If
                Next objCont
        End Select
    End Sub
    Private Sub InitLocale_String()

        chkDontShow.Text = My.Resources.ResourceManager.GetString("str" & frmMyMsgBox_InitLocale_DonShowThisDialogAgain)
        cmdCancel.Text = My.Resources.ResourceManager.GetString("str" & Common_Cancel)
        Me.Text = My.Resources.ResourceManager.GetString("str" & frmMyMsgBox_InitLocale_Dialog)
        OKButton.Text = My.Resources.ResourceManager.GetString("str" & Common_OK)

    End Sub
    Sub InitLocale()
        Call InitLocale_FontFormat()
        Call InitLocale_String()
    End Sub
End Class
