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
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property idBanca() As String
            Get
                Return CType(Me("idBanca"),String)
            End Get
            Set
                Me("idBanca") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CajaAbierta() As Boolean
            Get
                Return CType(Me("CajaAbierta"),Boolean)
            End Get
            Set
                Me("CajaAbierta") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NCaja() As Integer
            Get
                Return CType(Me("NCaja"),Integer)
            End Get
            Set
                Me("NCaja") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FechaApertura() As Date
            Get
                Return CType(Me("FechaApertura"),Date)
            End Get
            Set
                Me("FechaApertura") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UsuarioApertura() As Integer
            Get
                Return CType(Me("UsuarioApertura"),Integer)
            End Get
            Set
                Me("UsuarioApertura") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=(local)\SQLEXPRESS;Initial Catalog=TPVMaquParaLocal;Persist Secur"& _ 
            "ity Info=True;User Id=sa;Password=<password>")>  _
        Public Property CadenaConexionLocal() As String
            Get
                Return CType(Me("CadenaConexionLocal"),String)
            End Get
            Set
                Me("CadenaConexionLocal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=servidor.database.example;Initial Catalog=TPVMaqu;Persist S"& _ 
            "ecurity Info=True;User ID=<user>;Password=<password>")>  _
        Public Property CadenaConexionNube() As String
            Get
                Return CType(Me("CadenaConexionNube"),String)
            End Get
            Set
                Me("CadenaConexionNube") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property Estado() As Integer
            Get
                Return CType(Me("Estado"),Integer)
            End Get
            Set
                Me("Estado") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("tickets@empresa.example")>  _
        Public Property DireccionCorreo() As String
            Get
                Return CType(Me("DireccionCorreo"),String)
            End Get
            Set
                Me("DireccionCorreo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("smtp.gmail.com")>  _
        Public Property ServidorCorreo() As String
            Get
                Return CType(Me("ServidorCorreo"),String)
            End Get
            Set
                Me("ServidorCorreo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("usuario@correo.example")>  _
        Public Property UsuarioServidorCorreo() As String
            Get
                Return CType(Me("UsuarioServidorCorreo"),String)
            End Get
            Set
                Me("UsuarioServidorCorreo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<password>")>  _
        Public Property PasswordServidorCorreo() As String
            Get
                Return CType(Me("PasswordServidorCorreo"),String)
            End Get
            Set
                Me("PasswordServidorCorreo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Jackpot() As Boolean
            Get
                Return CType(Me("Jackpot"),Boolean)
            End Get
            Set
                Me("Jackpot") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AbrirDocumento() As Boolean
            Get
                Return CType(Me("AbrirDocumento"),Boolean)
            End Get
            Set
                Me("AbrirDocumento") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property CorreoPendiente() As Boolean
            Get
                Return CType(Me("CorreoPendiente"),Boolean)
            End Get
            Set
                Me("CorreoPendiente") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MensajeCorreoPendiente() As String
            Get
                Return CType(Me("MensajeCorreoPendiente"),String)
            End Get
            Set
                Me("MensajeCorreoPendiente") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CadenaConexionNube2() As String
            Get
                Return CType(Me("CadenaConexionNube2"),String)
            End Get
            Set
                Me("CadenaConexionNube2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkLog() As Boolean
            Get
                Return CType(Me("chkLog"),Boolean)
            End Get
            Set
                Me("chkLog") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.RALLALIX.My.MySettings
            Get
                Return Global.RALLALIX.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
