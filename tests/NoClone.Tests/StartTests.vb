''' <summary>
''' The shared helpers every screen uses, and the trial start (job 1).
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FormatFileSizeScalesBy1024()
        Assert.Equal("1.50 KB", MainLib.FormatFileSize(1536))
        Assert.Equal("5.00 MB", MainLib.FormatFileSize(5242880))
        Assert.Equal("100 Bytes", MainLib.FormatFileSize(100))
    End Sub

    <Fact>
    Public Sub MyLoadResStringTurnsBackslashNIntoLineBreaks()
        Dim text As String = Resource.MyLoadResString(1030)
        Assert.Contains(vbCrLf, text)
        Assert.DoesNotContain("\n", text)
    End Sub

    <Fact>
    Public Sub TrialShowsDaysLeftAndRefusesEveryCode()
        SaveSetting("NC4", "Sig", "Sig", CStr(Int(Now.ToOADate) - 10))
        SaveSetting("NoClone", "Reg", "UserName", "Someone")
        SaveSetting("NoClone", "Reg", "RegCode", "ABCDE-FGHIJ-KLMNO")
        Dim regCode As New CRegCode
        Assert.False(regCode.isValRegCode("Someone", "ABCDE-FGHIJ-KLMNO"))
        Assert.False(regCode.isRegistered)
        Using frm As New RegForm
            frm.Show()
            Assert.Contains(" 20 days left", frm.Text)
            Assert.True(frm.lblIntro.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ExpiredTrialOffersOnlyExit()
        SaveSetting("NC4", "Sig", "Sig", CStr(Int(Now.ToOADate) - 31))
        Using frm As New RegForm
            frm.Show()
            Assert.True(frm.LblExpired.Visible)
            Assert.Equal(System.Windows.Forms.DialogResult.Abort, frm.cmdTry.DialogResult)
        End Using
    End Sub
End Class
