Option Strict On
Option Explicit On


Namespace My
  
  <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
   Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0.0"),  _
   Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
  Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase
    
    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
    
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
    
    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
            Return defaultInstance
        End Get
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("*.txt")>  _
    Public Property FileSelect_Dialog_Filetypefilter() As String
        Get
            Return CType(Me("FileSelect_Dialog_Filetypefilter"),String)
        End Get
        Set
            Me("FileSelect_Dialog_Filetypefilter") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("")>  _
    Public Property FileSelect_Dialog_LastFile() As String
        Get
            Return CType(Me("FileSelect_Dialog_LastFile"),String)
        End Get
        Set
            Me("FileSelect_Dialog_LastFile") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
    Public Property ColumnTypeIndex_COL01() As Integer
        Get
            Return CType(Me("ColumnTypeIndex_COL01"),Integer)
        End Get
        Set
            Me("ColumnTypeIndex_COL01") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
    Public Property ColumnTypeIndex_COL02() As Integer
        Get
            Return CType(Me("ColumnTypeIndex_COL02"),Integer)
        End Get
        Set
            Me("ColumnTypeIndex_COL02") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
    Public Property ColumnTypeIndex_COL03() As Integer
        Get
            Return CType(Me("ColumnTypeIndex_COL03"),Integer)
        End Get
        Set
            Me("ColumnTypeIndex_COL03") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
    Public Property ColumnTypeIndex_COL04() As Integer
        Get
            Return CType(Me("ColumnTypeIndex_COL04"),Integer)
        End Get
        Set
            Me("ColumnTypeIndex_COL04") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("4")>  _
    Public Property ColumnTypeIndex_COL05() As Integer
        Get
            Return CType(Me("ColumnTypeIndex_COL05"),Integer)
        End Get
        Set
            Me("ColumnTypeIndex_COL05") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("BEZ;BEZEICHNUNG;PNR;NR;PN;NUM;NUMMER;NUMBER;POINTNUMBER;POINTNR")>  _
    Public Property AttTag_PNR() As String
        Get
            Return CType(Me("AttTag_PNR"),String)
        End Get
        Set
            Me("AttTag_PNR") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("H;HOEHE;E;ELEV;ELEVATION;Z")>  _
    Public Property AttTag_ELEV() As String
        Get
            Return CType(Me("AttTag_ELEV"),String)
        End Get
        Set
            Me("AttTag_ELEV") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("C;CODE")>  _
    Public Property AttTag_CODE() As String
        Get
            Return CType(Me("AttTag_CODE"),String)
        End Get
        Set
            Me("AttTag_CODE") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("")>  _
    Public Property BlockName_Prefix() As String
        Get
            Return CType(Me("BlockName_Prefix"),String)
        End Get
        Set
            Me("BlockName_Prefix") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("")>  _
    Public Property BlockName_Suffix() As String
        Get
            Return CType(Me("BlockName_Suffix"),String)
        End Get
        Set
            Me("BlockName_Suffix") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
    Public Property BlockName_UseCode() As Boolean
        Get
            Return CType(Me("BlockName_UseCode"),Boolean)
        End Get
        Set
            Me("BlockName_UseCode") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
    Public Property BlockInsertZ_atElev() As Boolean
        Get
            Return CType(Me("BlockInsertZ_atElev"),Boolean)
        End Get
        Set
            Me("BlockInsertZ_atElev") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
    Public Property BlockScale() As Double
        Get
            Return CType(Me("BlockScale"),Double)
        End Get
        Set
            Me("BlockScale") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
    Public Property DecimalSepIsComma() As Boolean
        Get
            Return CType(Me("DecimalSepIsComma"),Boolean)
        End Get
        Set
            Me("DecimalSepIsComma") = value
        End Set
    End Property
  End Class

  <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
   Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
   Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
  Friend Module MySettingsProperty
    
    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
    Friend ReadOnly Property Settings() As Global.TORTERIO.PntImport.My.MySettings
      Get
        Return Global.TORTERIO.PntImport.My.MySettings.Default
      End Get
    End Property
  End Module
End Namespace
