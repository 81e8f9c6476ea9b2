Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_PasswordAgreement_Variable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_PasswordAgreement_Variable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanNoAuthPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanNoAuthPrint", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanPrintEasyAuthentication() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanPrintEasyAuthentic" & _
                        "ation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanPublicUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanPublicUser", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanUserListOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_BanUserListOn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_ChangeMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_ChangeMode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_Common() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityMode_Common", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityModeUnmatch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SecurityModeUnmatch", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SMime_File() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_SMime_File", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_UsedUnavailableCharacter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_UsedUnavailableCharacter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_UserCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_UserCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ValueEmpty() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Error_ValueEmpty", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EspAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EspAuthAlgorithm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EspEncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EspEncryptionAlgorithm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_10_100_1000BaseT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_10_100_1000BaseT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_10_100BaseT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_10_100BaseT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_100_1000BaseT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_EthernetType_100_1000BaseT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingEnable", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingOff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_ExtServer_SettingOn", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Failed_Write_NewAuthMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Failed_Write_NewAuthMode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxIfaxType_Tiff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxIfaxType_Tiff", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxSendCircuit_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxSendCircuit_Off", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxSendCircuit_On() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxSendCircuit_On", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_Fine() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_Fine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_Normal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_Normal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_SemiSuperFine() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_SemiSuperFine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_SuperFine() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_SuperFine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_UltraSuperFine() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FaxType_UltraSuperFine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FCodePWD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FCodePWD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FCodeSUB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FCodeSUB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FelicaPrivate_Filter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FelicaPrivate_Filter", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FelicaPrivate_Title() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FelicaPrivate_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_Address", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_Track() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_Track", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_User() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileItem_User", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_AddressData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_AddressData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_TrackData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_TrackData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_UserData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FileType_UserData", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FilterBin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FilterBin", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FontHeight_Half() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FontHeight_Half", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FontHeight_Normal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FontHeight_Normal", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FoundSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FoundSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Auto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Auto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Ethernet802_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Ethernet802_2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Ethernet802_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_Ethernet802_3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_EthernetII() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_EthernetII", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_EthernetSnap() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FrameType_EthernetSnap", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Auto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Auto", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_BlackOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_BlackOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_FaxOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_FaxOnly", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_NoSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_NoSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Off", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_On() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_On", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Setting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_Function_Setting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FunctionEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_FunctionEnabled", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GetUserNameAttribute() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GetUserNameAttribute", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GetUserNameCardID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GetUserNameCardID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_High() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_High", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Low() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Low", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Middle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Middle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GraphicOutline_Off", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GroundAdjustmentMode_BackgroundRemoval() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GroundAdjustmentMode_BackgroundRemoval", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GroundAdjustmentMode_ColorGroundRemoval() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GroundAdjustmentMode_ColorGroundRemoval", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_lblComment() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_lblComment", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_bt" & _
                        "nCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_bt" & _
                        "nCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_bt" & _
                        "nOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_bt" & _
                        "nOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_ln" & _
                        "kHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FAbbrNoChange_pnlButtons_No_ln" & _
                        "kHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_btnCancel_ToolT" & _
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FCommonProgress_lblDescription" & _
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_rdoChangePublic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_" & _
                        "rdoChangePublic", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_rdoChangePublic_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_" & _
                        "rdoChangePublic_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_rdoDeleteBox() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_" & _
                        "rdoDeleteBox", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_rdoDeleteBox_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_" & _
                        "rdoDeleteBox_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_rdoDeleteBoxTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_grpBoxOption_" & _
                        "rdoDeleteBoxTrack", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_lblMainMsg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_lblMainMsg", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No" & _
                        "_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No" & _
                        "_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FDialogBoxDelete_pnlButtons_No" & _
                        "_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FFindKeyWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FFindKeyWord", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  調べるローカライズされた文字列を取得します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FFindKeyWord_btnClose_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph40Plugin_GUI_Common_FFindKeyWord_btnClose_Acs", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
