Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funktion zum automatischen Speichern von My.Settings"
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
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CBZeitsteuerung() As Boolean
            Get
                Return CType(Me("CBZeitsteuerung"),Boolean)
            End Get
            Set
                Me("CBZeitsteuerung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CBAufVortag() As Boolean
            Get
                Return CType(Me("CBAufVortag"),Boolean)
            End Get
            Set
                Me("CBAufVortag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbAuslesenStarten() As Boolean
            Get
                Return CType(Me("cbAuslesenStarten"),Boolean)
            End Get
            Set
                Me("cbAuslesenStarten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbNachAuslesenBeenden() As Boolean
            Get
                Return CType(Me("cbNachAuslesenBeenden"),Boolean)
            End Get
            Set
                Me("cbNachAuslesenBeenden") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TB_CBZeitsteuerungTB() As Boolean
            Get
                Return CType(Me("TB_CBZeitsteuerungTB"),Boolean)
            End Get
            Set
                Me("TB_CBZeitsteuerungTB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbTagInMonat() As Boolean
            Get
                Return CType(Me("cbTagInMonat"),Boolean)
            End Get
            Set
                Me("cbTagInMonat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbMBWertÜberschreiben() As Boolean
            Get
                Return CType(Me("cbMBWertÜberschreiben"),Boolean)
            End Get
            Set
                Me("cbMBWertÜberschreiben") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbLoggerBeimStartAuslesenTB() As Boolean
            Get
                Return CType(Me("cbLoggerBeimStartAuslesenTB"),Boolean)
            End Get
            Set
                Me("cbLoggerBeimStartAuslesenTB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbLoggerBeimStartAuslesenSB() As Boolean
            Get
                Return CType(Me("cbLoggerBeimStartAuslesenSB"),Boolean)
            End Get
            Set
                Me("cbLoggerBeimStartAuslesenSB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbLoggerStartMinimiert() As Boolean
            Get
                Return CType(Me("cbLoggerStartMinimiert"),Boolean)
            End Get
            Set
                Me("cbLoggerStartMinimiert") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbZyklusStartTB() As Boolean
            Get
                Return CType(Me("cbZyklusStartTB"),Boolean)
            End Get
            Set
                Me("cbZyklusStartTB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbZyklusStartSB() As Boolean
            Get
                Return CType(Me("cbZyklusStartSB"),Boolean)
            End Get
            Set
                Me("cbZyklusStartSB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbZyklusStartMB() As Boolean
            Get
                Return CType(Me("cbZyklusStartMB"),Boolean)
            End Get
            Set
                Me("cbZyklusStartMB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbAusgelDateiInArchivTB() As Boolean
            Get
                Return CType(Me("cbAusgelDateiInArchivTB"),Boolean)
            End Get
            Set
                Me("cbAusgelDateiInArchivTB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbAusgelDateiInArchivMB() As Boolean
            Get
                Return CType(Me("cbAusgelDateiInArchivMB"),Boolean)
            End Get
            Set
                Me("cbAusgelDateiInArchivMB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbBeiStart3TageVorherAuslesen() As Boolean
            Get
                Return CType(Me("cbBeiStart3TageVorherAuslesen"),Boolean)
            End Get
            Set
                Me("cbBeiStart3TageVorherAuslesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property BeiStartTageWert() As Integer
            Get
                Return CType(Me("BeiStartTageWert"),Integer)
            End Get
            Set
                Me("BeiStartTageWert") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cbWerteVortagUndAktutagTB() As Boolean
            Get
                Return CType(Me("cbWerteVortagUndAktutagTB"),Boolean)
            End Get
            Set
                Me("cbWerteVortagUndAktutagTB") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool1() As Boolean
            Get
                Return CType(Me("Bool1"),Boolean)
            End Get
            Set
                Me("Bool1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool2() As Boolean
            Get
                Return CType(Me("Bool2"),Boolean)
            End Get
            Set
                Me("Bool2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool3() As Boolean
            Get
                Return CType(Me("Bool3"),Boolean)
            End Get
            Set
                Me("Bool3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool4() As Boolean
            Get
                Return CType(Me("Bool4"),Boolean)
            End Get
            Set
                Me("Bool4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool5() As Boolean
            Get
                Return CType(Me("Bool5"),Boolean)
            End Get
            Set
                Me("Bool5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool6() As Boolean
            Get
                Return CType(Me("Bool6"),Boolean)
            End Get
            Set
                Me("Bool6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool7() As Boolean
            Get
                Return CType(Me("Bool7"),Boolean)
            End Get
            Set
                Me("Bool7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool8() As Boolean
            Get
                Return CType(Me("Bool8"),Boolean)
            End Get
            Set
                Me("Bool8") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Bool9() As Boolean
            Get
                Return CType(Me("Bool9"),Boolean)
            End Get
            Set
                Me("Bool9") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str1() As String
            Get
                Return CType(Me("Str1"),String)
            End Get
            Set
                Me("Str1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str2() As String
            Get
                Return CType(Me("Str2"),String)
            End Get
            Set
                Me("Str2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str3() As String
            Get
                Return CType(Me("Str3"),String)
            End Get
            Set
                Me("Str3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str4() As String
            Get
                Return CType(Me("Str4"),String)
            End Get
            Set
                Me("Str4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str5() As String
            Get
                Return CType(Me("Str5"),String)
            End Get
            Set
                Me("Str5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str6() As String
            Get
                Return CType(Me("Str6"),String)
            End Get
            Set
                Me("Str6") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str7() As String
            Get
                Return CType(Me("Str7"),String)
            End Get
            Set
                Me("Str7") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str8() As String
            Get
                Return CType(Me("Str8"),String)
            End Get
            Set
                Me("Str8") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Str9() As String
            Get
                Return CType(Me("Str9"),String)
            End Get
            Set
                Me("Str9") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property int1() As Integer
            Get
                Return CType(Me("int1"),Integer)
            End Get
            Set
                Me("int1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property int2() As Integer
            Get
                Return CType(Me("int2"),Integer)
            End Get
            Set
                Me("int2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property int3() As Integer
            Get
                Return CType(Me("int3"),Integer)
            End Get
            Set
                Me("int3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property int4() As Integer
            Get
                Return CType(Me("int4"),Integer)
            End Get
            Set
                Me("int4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property StartVerzSec() As Integer
            Get
                Return CType(Me("StartVerzSec"),Integer)
            End Get
            Set
                Me("StartVerzSec") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ZendaVex.My.MySettings
            Get
                Return Global.ZendaVex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
