Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Partial Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  すべてのリソース参照に対し、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_All_Enabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_All_Enabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_Complete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_Complete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_NextPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_NextPage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_Start() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Button_Start", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_BwLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_BwLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColorLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColorLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrNumRegistered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrNumRegistered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrNumRest() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AbbrNumRest", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Add() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Add", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddAll() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddAll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddElse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddElse", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_AddrNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_DeviceAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_DeviceAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_DeviceName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_DeviceName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EditStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EditStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EntryDeviceCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EntryDeviceCount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EntryName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_EntryName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Function() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Function", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Function_Type1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Functio" & _ 
                        "n_Type1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Function_Type2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Functio" & _ 
                        "n_Type2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_GroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_GroupNam" & _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_ModelName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_ModelName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Modify() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Modify", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Password() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Passwor" & _ 
                        "d", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Select", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_SendMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_SendMode" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Status() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Status", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TemplateName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_Templat" & _ 
                        "eName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackNam" & _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackNumRegistered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackNumR" & _ 
                        "egistered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackNumRest() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_TrackNumR" & _ 
                        "est", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UpperLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UpperLimi" & _ 
                        "t", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserNumRegistered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserNumRe" & _ 
                        "gistered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserNumRest() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Column_UserNumRe" & _ 
                        "st", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_CardId() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_Card" & _ 
                        "Id", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_CardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_Card" & _ 
                        "Type", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ColumnsItem_Regis" & _ 
                        "tered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ConFilePath() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ConFilePath", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ConUserId() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_ConUserId", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Current() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Current", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Device() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Device", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Device_Per_Item() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Count_Device_Per" & _ 
                        "_Item", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Basic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Ba" & _ 
                        "sic", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_CustomPattern1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Cu" & _ 
                        "stomPattern1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_CustomPattern2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Cu" & _ 
                        "stomPattern2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_CustomPattern3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Cu" & _ 
                        "stomPattern3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Default() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_De" & _ 
                        "fault", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Full() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Fu" & _ 
                        "ll", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_Standard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_CustomPattern_St" & _ 
                        "andard", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_DisableWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_DisableWord", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_AbbrMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_AbbrMaintenan" & _ 
                        "ce", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_Check_Result() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_Check_Result", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_AbbrMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_" & _ 
                        "AbbrMaintenance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_TrackMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_" & _ 
                        "TrackMaintenance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_UserMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectDevice_" & _ 
                        "UserMaintenance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectNetWorkFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectNetWork" & _ 
                        "Folder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetA" & _ 
                        "bbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetT" & _ 
                        "rack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTargetU" & _ 
                        "ser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTrackManageMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_SelectTrackMa" & _ 
                        "nageMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_TrackMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_TrackMaintenan" & _ 
                        "ce", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_UserMaintenance() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_Do_UserMaintenanc" & _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_APPEND() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_APPEND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_DELETE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_DELETE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_ENTRY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_ENTRY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_ERROR" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_MODIFY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_MODIFY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_NO_EDIT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_NO_ED" & _ 
                        "IT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_NO_ENTRY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EditStatus_NO_EN" & _ 
                        "TRY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableAuthDevice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBlackOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBlackOnly", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBwPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableBwPrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorBlack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorPrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableColorSend", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableCopy", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableFaxSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableFaxSend", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableMobilePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnableMobilePrint" & _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnablePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnablePrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnablePrintSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkMaintenance_BulkMaintenanceMain_EnablePrintSend", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
