Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class ResourceEN
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Project_CSharp2VBNET.ResourceEN", GetType(ResourceEN).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Get weight.
        '''</summary>
        Friend Shared ReadOnly Property ActiveGet() As String
            Get
                Return ResourceManager.GetString("ActiveGet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Adjust to zero.
        '''</summary>
        Friend Shared ReadOnly Property AdjustZero() As String
            Get
                Return ResourceManager.GetString("AdjustZero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to BaundRate key(b).
        '''</summary>
        Friend Shared ReadOnly Property BaundRate() As String
            Get
                Return ResourceManager.GetString("BaundRate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Chinese.
        '''</summary>
        Friend Shared ReadOnly Property Chinese() As String
            Get
                Return ResourceManager.GetString("Chinese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cleared.
        '''</summary>
        Friend Shared ReadOnly Property Clearhint() As String
            Get
                Return ResourceManager.GetString("Clearhint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel the first-time zero setting.
        '''</summary>
        Friend Shared ReadOnly Property ClearZero() As String
            Get
                Return ResourceManager.GetString("ClearZero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Close.
        '''</summary>
        Friend Shared ReadOnly Property CloseCom() As String
            Get
                Return ResourceManager.GetString("CloseCom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Serial port.
        '''</summary>
        Friend Shared ReadOnly Property com() As String
            Get
                Return ResourceManager.GetString("com", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to English.
        '''</summary>
        Friend Shared ReadOnly Property English() As String
            Get
                Return ResourceManager.GetString("English", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Get weight.
        '''</summary>
        Friend Shared ReadOnly Property Getweight() As String
            Get
                Return ResourceManager.GetString("Getweight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Language.
        '''</summary>
        Friend Shared ReadOnly Property Language() As String
            Get
                Return ResourceManager.GetString("Language", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Net weight.
        '''</summary>
        Friend Shared ReadOnly Property Netweight() As String
            Get
                Return ResourceManager.GetString("Netweight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Open.
        '''</summary>
        Friend Shared ReadOnly Property OpenCOM() As String
            Get
                Return ResourceManager.GetString("OpenCOM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Clear weight.
        '''</summary>
        Friend Shared ReadOnly Property ResetWeigt() As String
            Get
                Return ResourceManager.GetString("ResetWeigt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Log.
        '''</summary>
        Friend Shared ReadOnly Property Showlog() As String
            Get
                Return ResourceManager.GetString("Showlog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Stable.
        '''</summary>
        Friend Shared ReadOnly Property stable() As String
            Get
                Return ResourceManager.GetString("stable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Start sending.
        '''</summary>
        Friend Shared ReadOnly Property Startsending() As String
            Get
                Return ResourceManager.GetString("Startsending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Stop sending.
        '''</summary>
        Friend Shared ReadOnly Property Stopsending() As String
            Get
                Return ResourceManager.GetString("Stopsending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Punch.
        '''</summary>
        Friend Shared ReadOnly Property Tare() As String
            Get
                Return ResourceManager.GetString("Tare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tare weight.
        '''</summary>
        Friend Shared ReadOnly Property Tareweight() As String
            Get
                Return ResourceManager.GetString("Tareweight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Weight beyond the range.
        '''</summary>
        Friend Shared ReadOnly Property weigtOver() As String
            Get
                Return ResourceManager.GetString("weigtOver", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Zero point.
        '''</summary>
        Friend Shared ReadOnly Property Zeropoint() As String
            Get
                Return ResourceManager.GetString("Zeropoint", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
