Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Puts the duplicate definition back to the defaults of Settings.settings, which are the
        ''' values that MainForm.NewSession sets.
        ''' </summary>
        Public Sub RestoreDefaultSetting()
            For Each name As String In New String() {"MaxFileSize", "MinFileSize", "ModDate", "ModDateFrom", "ModDateTo", "SameExactMatch", "SameFileContent", "SameFileDate", "SameFileExt", "SameFileName", "SameFileSize", "SameFuzzyMatch", "SameIncludeTruncated", "UniqueFiles"}
                With My.Settings.Properties(name)
                    My.Settings(name) = System.ComponentModel.TypeDescriptor.GetConverter(.PropertyType).ConvertFromInvariantString(.DefaultValue)
                End With
            Next
        End Sub
    End Class
End Namespace
