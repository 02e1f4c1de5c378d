Option Strict On
Option Explicit On


Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("MyServerAddress")>  _
        Public Property Database_Server__Address_0() As String
            Get
                Return CType(Me("Database_Server__Address_0"),String)
            End Get
            Set
                Me("Database_Server__Address_0") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sa")>  _
        Public Property Database_Logon_1() As String
            Get
                Return CType(Me("Database_Logon_1"),String)
            End Get
            Set
                Me("Database_Logon_1") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("password")>  _
        Public Property Database_Password_2() As String
            Get
                Return CType(Me("Database_Password_2"),String)
            End Get
            Set
                Me("Database_Password_2") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property Database_Enabled_3() As Boolean
            Get
                Return CType(Me("Database_Enabled_3"),Boolean)
            End Get
            Set
                Me("Database_Enabled_3") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Control")>  _
        Public Property Colors_Form__BackColor_0() As Global.System.Drawing.Color
            Get
                Return CType(Me("Colors_Form__BackColor_0"),Global.System.Drawing.Color)
            End Get
            Set
                Me("Colors_Form__BackColor_0") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property Colors_Label__ForeColor_1() As Global.System.Drawing.Color
            Get
                Return CType(Me("Colors_Label__ForeColor_1"),Global.System.Drawing.Color)
            End Get
            Set
                Me("Colors_Label__ForeColor_1") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property Colors_Button__ForeColor_2() As Global.System.Drawing.Color
            Get
                Return CType(Me("Colors_Button__ForeColor_2"),Global.System.Drawing.Color)
            End Get
            Set
                Me("Colors_Button__ForeColor_2") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property Fonts_Label__Font_0() As Global.System.Drawing.Font
            Get
                Return CType(Me("Fonts_Label__Font_0"),Global.System.Drawing.Font)
            End Get
            Set
                Me("Fonts_Label__Font_0") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 8.25pt")>  _
        Public Property Fonts_Button__Font_1() As Global.System.Drawing.Font
            Get
                Return CType(Me("Fonts_Button__Font_1"),Global.System.Drawing.Font)
            End Get
            Set
                Me("Fonts_Button__Font_1") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2005-12-25")>  _
        Public Property Misc_Choose__Date_0() As Date
            Get
                Return CType(Me("Misc_Choose__Date_0"),Date)
            End Get
            Set
                Me("Misc_Choose__Date_0") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("23")>  _
        Public Property Misc_Choose__Integer_1() As Integer
            Get
                Return CType(Me("Misc_Choose__Integer_1"),Integer)
            End Get
            Set
                Me("Misc_Choose__Integer_1") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("19200")>  _
        Public Property COM_BaudRate_1() As Integer
            Get
                Return CType(Me("COM_BaudRate_1"),Integer)
            End Get
            Set
                Me("COM_BaudRate_1") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property COM_DataBits_2() As Integer
            Get
                Return CType(Me("COM_DataBits_2"),Integer)
            End Get
            Set
                Me("COM_DataBits_2") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property COM_DtrEnable_6() As Boolean
            Get
                Return CType(Me("COM_DtrEnable_6"),Boolean)
            End Get
            Set
                Me("COM_DtrEnable_6") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property COM_Parity_4() As Global.System.IO.Ports.Parity
            Get
                Return CType(Me("COM_Parity_4"),Global.System.IO.Ports.Parity)
            End Get
            Set
                Me("COM_Parity_4") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property COM_RtsEnable_7() As Boolean
            Get
                Return CType(Me("COM_RtsEnable_7"),Boolean)
            End Get
            Set
                Me("COM_RtsEnable_7") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("One")>  _
        Public Property COM_StopBits_3() As Global.System.IO.Ports.StopBits
            Get
                Return CType(Me("COM_StopBits_3"),Global.System.IO.Ports.StopBits)
            End Get
            Set
                Me("COM_StopBits_3") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property COM_Handshake_5() As Global.System.IO.Ports.Handshake
            Get
                Return CType(Me("COM_Handshake_5"),Global.System.IO.Ports.Handshake)
            End Get
            Set
                Me("COM_Handshake_5") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property COM_PortName_0() As String
            Get
                Return CType(Me("COM_PortName_0"),String)
            End Get
            Set
                Me("COM_PortName_0") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property Misc___File___DB__Location_2() As String
            Get
                Return CType(Me("Misc___File___DB__Location_2"),String)
            End Get
            Set
                Me("Misc___File___DB__Location_2") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\")>  _
        Public Property Misc___Folder___DB__Folder_5() As String
            Get
                Return CType(Me("Misc___Folder___DB__Folder_5"),String)
            End Get
            Set
                Me("Misc___Folder___DB__Folder_5") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.SettingsDialog.My.MySettings
            Get
                Return Global.SettingsDialog.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
