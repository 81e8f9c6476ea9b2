Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Friend Module Resources
        
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo13() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo13", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo14() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo14", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo7() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo7", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo8", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_CombinationErrorNo9() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecPolicy_Combina"& _ 
                        "tionErrorNo9", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecToAddressLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecToAddressLengt"& _ 
                        "h", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecToAddressMatch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorIpsecToAddressMatch"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorNotCorrectLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ErrorNotCorrectLength", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_EthernetType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_EthernetType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedAbbrListLimitOver() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedAbbrListLimitOver", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedDataLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedDataLoad", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileDataNothing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileDataNothing", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileEmpty() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileEmpty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileFormat", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileSelect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUnmatchPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUnmatchPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUnsuportedFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUnsuportedForm"& _ 
                        "at", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUsing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedFileUsing", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedSelectedMultiBoxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FailedSelectedMultiBoxAbb"& _ 
                        "r", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FFaxNoInputTwice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FFaxNoInputTwice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FileExists() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FileExists", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Filter_psa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Filter_psa", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FoundNoEntry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_FoundNoEntry", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_GroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_GroupName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IcCard_Repeat_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IcCard_Repeat_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ICCardFileImport_NotMatch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ICCardFileImport_NotMatch"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ICCardFileImport_UpdateCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ICCardFileImport_UpdateCo"& _ 
                        "unt", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IconNotSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IconNotSelect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualRcvAuthKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualRcvAuthKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualRcvEncKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualRcvEncKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualSendAuthKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualSendAuthKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualSendEncKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_IpsecManualSendEncKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AddressSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AddressSetting"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AdminSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AdminSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LastAccess_AuthSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Attestation_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Attestation_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Connected_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Connected_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Connected_Ok() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_Connected_Ok", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_DomainName_Empty() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LDAP_DomainName_Empty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Limit_Over() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Limit_Over", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LinkedAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LinkedAbbr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError_DataConflict() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError_DataConflict", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError_DeviceLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_LoadError_DeviceLock", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ModelName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_ModelName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoAccess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoAccess", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoChecked() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoChecked", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoEdited() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoEdited", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoNumeric() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_NoNumeric", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_OverInspectLogLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_OverInspectLogLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_RegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_RegistName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SearchComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SearchComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectAddressItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectAddressItem", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectedPluginError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectedPluginError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectNetworkFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SelectNetworkFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SuperRestore_Delete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SuperRestore_Delete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SystemConnection_PrefixSuffix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_SystemConnection_PrefixSu"& _ 
                        "ffix", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Unit_MB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Unit_MB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Warning_DifAuthServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_Warning_DifAuthServer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WindowClose() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WindowClose", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteComplete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteCompleteWithDevReset() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteCompleteWithDevReset"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Message_WriteError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Minutes() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Minutes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_MobilePrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_MobilePrint", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_120sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_120sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_150sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_150sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_180sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_180sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_210sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_210sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_240sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_240sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_270sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_270sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_300sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_300sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_30sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_30sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_60sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_60sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_90sec() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_90sec", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Both() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Both", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Kerberos() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Kerberos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_KerberosV1V2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_KerberosV1V2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Nds() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_Nds", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V1V2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V1V2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_Mode_V2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_No_Limit_Setting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_No_Limit_Setting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_No_Setting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_No_Setting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonAcquisition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonAcquisition", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonIntervalMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonIntervalMessage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonPermission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonPermission", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonStop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_NonStop", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
