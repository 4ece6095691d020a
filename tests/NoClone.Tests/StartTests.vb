Imports System.Windows.Forms

''' <summary>
''' The shared helpers every screen uses, and the trial start (job 1).
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FormatFileSizeScalesBy1024()
        ' 1536 is 1.5 × 1024 and 5242880 is 5 × 1024 × 1024, so each unit step divides by 1024 and
        ' shows two decimals, while 100 stays in Bytes with none.
        Assert.Equal("1.50 KB", MainLib.FormatFileSize(1536))
        Assert.Equal("5.00 MB", MainLib.FormatFileSize(5242880))
        Assert.Equal("100 Bytes", MainLib.FormatFileSize(100))
    End Sub

    <Fact>
    Public Sub MyLoadResStringTurnsBackslashNIntoLineBreaks()
        ' The test relies only on resource 1030 holding an escaped \n sequence.
        Dim text As String = Resource.MyLoadResString(1030)
        Assert.Contains(vbCrLf, text)
        Assert.DoesNotContain("\n", text)
    End Sub

    <Fact>
    Public Sub TrialShowsDaysLeftAndRefusesEveryCode()
        ' The trial start is saved as a whole OLE Automation day count, ten days before today.
        SaveSetting("NC4", "Sig", "Sig", CStr(Int(Now.ToOADate) - 10))
        SaveSetting("NoClone", "Reg", "UserName", "Someone")
        SaveSetting("NoClone", "Reg", "RegCode", "ABCDE-FGHIJ-KLMNO")
        Dim regCode As New CRegCode
        Assert.False(regCode.isValRegCode("Someone", "ABCDE-FGHIJ-KLMNO"))
        Assert.False(regCode.isRegistered)
        Using frm As New RegForm, guard As New Timer With {.Interval = 1000}
            frm.Show()
            ' Ten days used leaves 20, which implies a 30-day trial.
            Assert.Contains(" 20 days left", frm.Text)
            Assert.True(frm.lblIntro.Visible)
            ' The refusal's message box is answered by the timer.
            AddHandler guard.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.DialogResult = DialogResult.OK)
            ' The timer starts before the click so it can dismiss the blocking refusal.
            guard.Start()
            frm.txtRegCode1.Text = "Someone Else"
            frm.txtRegCode2.Text = "12345-67890"
            frm.cmdOK.PerformClick()
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            ' A refused code must not overwrite the saved one.
            Assert.Equal("ABCDE-FGHIJ-KLMNO", GetSetting("NoClone", "Reg", "RegCode", ""))
        End Using
    End Sub

    <Fact>
    Public Sub ExpiredTrialOffersOnlyExit()
        ' 31 days back passes the 30-day span implied by the first trial test.
        SaveSetting("NC4", "Sig", "Sig", CStr(Int(Now.ToOADate) - 31))
        Using frm As New RegForm
            frm.Show()
            Assert.True(frm.LblExpired.Visible)
            Assert.Equal(DialogResult.Abort, frm.cmdTry.DialogResult)
        End Using
    End Sub
End Class
