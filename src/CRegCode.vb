''' <summary>
''' The licence check. The key algorithm is not part of this source, so no code is valid and every
''' copy runs as the unregistered trial.
''' </summary>
Public Class CRegCode

    Public Enum enumRegType
        rtNotReg
        rtHome
        rtNetwork
    End Enum

    Public Function isValRegCode(ByVal sUserName As String, ByVal sRegCode As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The stored user name and code (RegForm.cmdOK_Click) decide the edition.
    ''' </summary>
    Public Function GetRegType() As enumRegType
        If isValRegCode(GetSetting(My.Application.Info.Title, "Reg", "UserName", ""), GetSetting(My.Application.Info.Title, "Reg", "RegCode", "")) Then
            Return enumRegType.rtHome
        End If
        Return enumRegType.rtNotReg
    End Function

    Public ReadOnly Property isRegistered() As Boolean
        Get
            Return GetRegType() <> enumRegType.rtNotReg
        End Get
    End Property
End Class
