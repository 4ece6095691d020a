''' <summary>
''' The Outlook session used by the e-mail search: the MAPI namespace of an Outlook instance, and
''' the folder that an EntryID names.
''' </summary>
Public Class OLHelper

    Public ReadOnly OLNS As Outlook.NameSpace

    Public Sub New()
        Dim outlookApplication As Outlook.Application = New Outlook.ApplicationClass
        OLNS = outlookApplication.GetNamespace("MAPI")
    End Sub

    Public Function EntryID2MAPIFolder(ByVal EntryID As String) As Outlook.MAPIFolder
        Return OLNS.GetFolderFromID(EntryID)
    End Function

End Class
