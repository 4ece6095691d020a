Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SameFileSize() As Boolean
            Get
                Return CType(Me("SameFileSize"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFileSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SameFileName() As Boolean
            Get
                Return CType(Me("SameFileName"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SameFileExt() As Boolean
            Get
                Return CType(Me("SameFileExt"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFileExt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SameFileDate() As Boolean
            Get
                Return CType(Me("SameFileDate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFileDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SameFileContent() As Boolean
            Get
                Return CType(Me("SameFileContent"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFileContent") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property SameExactMatch() As Boolean
            Get
                Return CType(Me("SameExactMatch"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameExactMatch") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SameFuzzyMatch() As Boolean
            Get
                Return CType(Me("SameFuzzyMatch"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameFuzzyMatch") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SameIncludeTruncated() As Boolean
            Get
                Return CType(Me("SameIncludeTruncated"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SameIncludeTruncated") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UniqueFiles() As Boolean
            Get
                Return CType(Me("UniqueFiles"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UniqueFiles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property StoreSearchCriteria() As Boolean
            Get
                Return CType(Me("StoreSearchCriteria"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("StoreSearchCriteria") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property MinFileSize() As Long
            Get
                Return CType(Me("MinFileSize"), Long)
            End Get
            Set(ByVal value As Long)
                Me("MinFileSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")> _
        Public Property MaxFileSize() As Long
            Get
                Return CType(Me("MaxFileSize"), Long)
            End Get
            Set(ByVal value As Long)
                Me("MaxFileSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property ModDate() As Integer
            Get
                Return CType(Me("ModDate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ModDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0001-01-01T00:00:00")> _
        Public Property ModDateFrom() As Date
            Get
                Return CType(Me("ModDateFrom"), Date)
            End Get
            Set(ByVal value As Date)
                Me("ModDateFrom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0001-01-01T00:00:00")> _
        Public Property ModDateTo() As Date
            Get
                Return CType(Me("ModDateTo"), Date)
            End Get
            Set(ByVal value As Date)
                Me("ModDateTo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01T00:00:00")> _
        Public Property LastCheckUpdate() As Date
            Get
                Return CType(Me("LastCheckUpdate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("LastCheckUpdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property PathListHistory() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("PathListHistory"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("PathListHistory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property FileTypeHistory() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("FileTypeHistory"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("FileTypeHistory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()> _
        Public Property SmartMarkerHistory() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SmartMarkerHistory"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set(ByVal value As Global.System.Collections.Specialized.StringCollection)
                Me("SmartMarkerHistory") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.NoClone.My.MySettings
            Get
                Return Global.NoClone.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
