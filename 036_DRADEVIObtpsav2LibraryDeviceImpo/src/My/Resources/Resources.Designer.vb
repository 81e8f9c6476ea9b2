Namespace My.Resources
    
    '''<summary>
    '''  强类型资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v2.Library.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Address", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Device() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Device", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_IPAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_IPAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Limit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Limit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Name() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Number() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Number", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Password() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Registered", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_Select", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_SendInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_SendInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_TrackInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_TrackInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_TrackName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Column_TrackName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_1611_1611f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_1611_1611f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7145() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7145", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7216_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7218_7220_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7222() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7222", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7228() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7228", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7235() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7235", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7322() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7322", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416CG() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416CG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416CP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416CP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416MFG() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416MFG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416MFP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_7416MFP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_C350() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_C350", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3101e() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3101e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3102e() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3102e", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3102Pro() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_CN3102Pro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610fp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610fp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610p() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1610p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1611_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1810() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1810", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1810f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1810f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di1811_2011_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di200() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di200", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di200f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di200f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2010() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2010f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2010f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di251() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di251", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2510() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2510", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2510f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di2510f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di251f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di251f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3010() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3010f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3010f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di351() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di351", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3510() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3510", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3510f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di3510f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di351f() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_Di351f", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_IC_401() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_DeviceName_IC_401", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask_FrmSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_ObjectIdMask" & _ 
                        "_FrmSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_btnAdd() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_btnAdd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_btnAdd_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_btnAdd_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_btnDelete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_btnDelete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_btnDelete_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_btnDelete_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label3_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label3_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label4_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label4_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_Label5_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_Label5_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_lblEndIPAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_lblEndIPAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_GroupBox1_lblEndIPAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_GroupBox1_lblEndIPAddress_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_Label1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_Label2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_Label2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_Label2_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_Label2_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange_FrmSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Parameter_SearchIPRange" & _ 
                        "_FrmSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress" & _ 
                        "_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_FindDeviceWithSNMP_Progress_FCommonProgress" & _ 
                        "_lblDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromSelectRowCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromSelectRowCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromSelectRowCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromSelectRowCount_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromSelectRowCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromSelectRowCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromSelectRowCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromSelectRowCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromStartRowCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromStartRowCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromStartRowCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromStartRowCount_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromStartRowCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromStartRowCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_lblFromStartRowCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_lblFromStartRowCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_rdoFromSelectRowCount_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_rdoFromSelectRowCount_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_rdoFromSelectRowCount_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_rdoFromSelectRowCount_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_rdoFromStartRowCount_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_rdoFromStartRowCount_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFromRowSetting_rdoFromStartRowCount_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlImportRow_grpFr" & _ 
                        "omRowSetting_rdoFromStartRowCount_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nBack_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nNext_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_bt" & _ 
                        "nNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_ln" & _ 
                        "kHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmImportFileSelecter_pnlWizardBottom_ln" & _ 
                        "kHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_txtPassWord_Acs_pnlBase_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_txtPassWord_Acs_pnlBase" & _ 
                        "_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_txtUserID_Acs_pnlBase_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmInputPassword_txtUserID_Acs_pnlBase_" & _ 
                        "lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_Label1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemDisplay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemDisplay", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemDisplay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemDisplay_ToolTi" & _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemSelect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblItemSelect_ToolTip" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblListCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblListCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblListCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblSelectCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblSelectCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblSelectCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblSelectCount_ToolTip" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblTitleNotWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblTitleNotWizard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblTitleNotWizard_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_lblTitleNotWizard_To" & _ 
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_btnSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_bt" & _ 
                        "nSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_btnSelect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_bt" & _ 
                        "nSelect_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_btnUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_bt" & _ 
                        "nUnselect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_btnUnselect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_bt" & _ 
                        "nUnselect_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeEmailExtraction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeEmailExtraction_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeEmailExtraction_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeEmailExtraction_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeFaxCut_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeFaxCut_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeFaxCut_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeFaxCut_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeNameMaxLength_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeNameMaxLength_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_grpAutoChange_chkAutoChangeNameMaxLength_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlBase_pnlButtons_gr" & _ 
                        "pAutoChange_chkAutoChangeNameMaxLength_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnBack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnBack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnBack_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnBack_To" & _ 
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnCancel_T" & _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnImport", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnImport_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_btnImport_T" & _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectABURecord_pnlFooter_lnkHelp_Too" & _ 
                        "lTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearch_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearch_Tool" & _ 
                        "Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearchSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearchSetti" & _ 
                        "ng", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearchSetting_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_btnSearchSetti" & _ 
                        "ng_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_Button1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_Button1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_Button1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_Button1_ToolTi" & _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_cmbSelectOLDDevice_pnlBase_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_cmbSelectOLDDe" & _ 
                        "vice_pnlBase_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblItem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblItem_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblItem_ToolTi" & _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblListCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblListCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_lblListCount_To" & _ 
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoInputIp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoInputIp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoInputIp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoInputIp_ToolT" & _ 
                        "ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoSelectList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoSelectList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoSelectList_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_rdoSelectList_T" & _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_txtIPAddr_pnlBase_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_grpSelect_txtIPAddr_pnlBa" & _ 
                        "se_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnBack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnBack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnBack_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnBack_ToolTip" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnCancel_Tool" & _ 
                        "Tip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnNext() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnNext", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnNext_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_btnNext_ToolTi" & _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectDevice_pnlFooter_lnkHelp_ToolTip" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_Label1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemDisplay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemDisplay", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemDisplay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemDisplay_Too" & _ 
                        "lTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemSelect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblItemSelect_ToolT" & _ 
                        "ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblListCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblListCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblListCount_ToolTi" & _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblSelectCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblSelectCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblSelectCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblSelectCount_Too" & _ 
                        "lTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btnSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btn" & _ 
                        "Select", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btnSelect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btn" & _ 
                        "Select_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btnUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btn" & _ 
                        "Unselect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btnUnselect_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlBase_Panel1_btn" & _ 
                        "Unselect_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnBack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnBack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnBack_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnBack_T" & _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnCancel" & _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnImport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnImport", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnImport_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_btnImport" & _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSelectTrackRecord_pnlFooter_lnkHelp_To" & _ 
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblDescription_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblDescription_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblTopTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblTopTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblTopTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lblTopTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_GUI_frmSetIP_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_MenuSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_MenuSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_MenuUnselect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_MenuUnselect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Delete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Drop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Drop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_End_Confirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_End_Confirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_Duplicate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_Duplicate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_IP_Format() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_IP_Format", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_IP_Range() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_IP_Range", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_No_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_No_Select", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_Not_Ascii() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Error_Not_Ascii", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLoadMissing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLoadMissing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLogin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_ErrorLogin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Limit_Entry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Limit_Entry", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Data() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_IP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_IP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Select_Item() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Select_Item", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Select_List() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_No_Select_List", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Save() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_Message_Save", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_8050() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_8050", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_A4MFCS() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_A4MFCS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_ARMADA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_ARMADA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_CN3101E() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_CN3101E", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_CN3102Pro() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_CN3102Pro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI3510F() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI3510F", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI3510F2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI3510F2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI850() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_DI850", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_NDL3S4S() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_NDL3S4S", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_PI3502F() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_PI3502F", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_PI3502F2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_PI3502F2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_TERRA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_TERRA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_TSS2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_OLD_DEVICE_TSS2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SearchMFP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SearchMFP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Abbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Abbr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Box() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Box", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Email() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Email", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Fax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Fax", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Ftp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Ftp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_GroupAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_GroupAbbr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Ifax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Ifax", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Smb() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_Smb", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_UniversalSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v2_Library_DeviceImportLib_SendMode_UniversalSend", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
