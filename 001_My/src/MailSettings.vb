Namespace My
    
    ' The Mail Display's account and choices, beside the settings in MySettings.Designer.vb.
    Partial Friend NotInheritable Class MySettings
        
        ''' <summary>
        ''' A user-scoped setting, so each Windows user keeps a separate value and a save writes it
        ''' to that user's config file; until something is stored, the attribute's "False" is what
        ''' the getter returns.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Saved() As Boolean
            Get
                ' The settings indexer hands back an Object; CType turns it into the Boolean the
                ' property promises.
                Return CType(Me("Saved"),Boolean)
            End Get
            Set
                Me("Saved") = value
            End Set
        End Property
        
        ''' <summary>
        ''' The mail server's host name, kept as text; an empty string is what a fresh user gets.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Pop() As String
            Get
                Return CType(Me("Pop"),String)
            End Get
            Set
                ' Assigning only changes the value in memory; it reaches the user's file only when
                ' the settings are saved.
                Me("Pop") = value
            End Set
        End Property
        
        ''' <summary>
        ''' The port is held as a String rather than a number, and it defaults to an empty string,
        ''' so any code that needs a number has to convert it and deal with the empty case.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Port() As String
            Get
                Return CType(Me("Port"),String)
            End Get
            Set
                Me("Port") = value
            End Set
        End Property
        
        ''' <summary>
        ''' The account name, empty by default, like the other text settings.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Username() As String
            Get
                Return CType(Me("Username"),String)
            End Get
            Set
                Me("Username") = value
            End Set
        End Property
        
        ''' <summary>
        ''' The password is kept as a plain user-scoped string with the other account fields, and it
        ''' starts empty.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Password() As String
            Get
                Return CType(Me("Password"),String)
            End Get
            Set
                Me("Password") = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Boolean flag with a default of False.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SSL() As Boolean
            Get
                Return CType(Me("SSL"),Boolean)
            End Get
            Set
                Me("SSL") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Another user-scoped Boolean flag that defaults to False, read and written through the
        ''' same indexer as the others.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutoCon() As Boolean
            Get
                Return CType(Me("AutoCon"),Boolean)
            End Get
            Set
                Me("AutoCon") = value
            End Set
        End Property
    End Class
End Namespace
