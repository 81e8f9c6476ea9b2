Option Strict On
Option Explicit On

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampComVerticalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampComVerticalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampComVerticalDirectionTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampComVerticalDirectionTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampStartChapter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampStartChapter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampStartPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PageStampStartPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDimensionX() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDimensionX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDimensionY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDimensionY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDirectionLEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDirectionLEF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDirectionSEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperFeedDirectionSEF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingAuto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingAuto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingCustom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingCustom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingStandard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PaperSizeSettingStandard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PasswordAgreementOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PasswordAgreementOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PasswordAgreementOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PasswordAgreementOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PdfMergeType_Character() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PdfMergeType_Character", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PdfMergeType_Image() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PdfMergeType_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PerfectForwardSecrecy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PerfectForwardSecrecy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermanentSettingAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermanentSettingAct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermanentSettingNotAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermanentSettingNotAct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Permission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Permission", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PermitChangeLevel_Type6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_TransPort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_TransPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_Tunnel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Pfs_CapsuleMode_Tunnel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_possible() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_possible", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PowerManageSleepNoSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PowerManageSleepNoSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PreSharedKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PreSharedKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrintMode_NPrinter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrintMode_NPrinter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrintMode_PServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrintMode_PServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrivPasswordDisableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrivPasswordDisableMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrivPasswordEnableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PrivPasswordEnableMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition_AdminAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition_AdminAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition_UserAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Prohibition_UserAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AddressInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AddressInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AddressSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AddressSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_AuthSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_BasicInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_BasicInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_BoxInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_BoxInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_CounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_CounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_DeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_DeviceInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_IndexSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_IndexSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_TrackSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_TrackSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_UserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_PSDAFunction_UserSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_AuthPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_AuthPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_AuthPrivPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_AuthPrivPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReadUserSecurityLevel_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReceiveType_Auto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReceiveType_Auto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReceiveType_Manual() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ReceiveType_Manual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group_Address", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group_Level() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Group_Level", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Level() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Referlicence_Name_Level", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_InSide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_InSide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_OutSide() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Rti_OutSide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SavePowerKey_LowPower() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SavePowerKey_LowPower", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SavePowerKey_SleepMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SavePowerKey_SleepMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Compact_Xps() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Compact_Xps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Pdf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Pdf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Xps() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanFaxType_Xps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_CompactPdf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_CompactPdf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_100() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_100_Mosel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_100_Mosel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_200() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_200_Mosel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_200_200_Mosel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_300_300() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_300_300", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_300_300_Mosel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_300_300_Mosel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_400_400() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_400_400", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_400_400_Mosel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_400_400_Mosel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_600_600() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_600_600", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_600_600_Mosel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Dpi_600_600_Mosel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Jpeg() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Jpeg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Other() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ScanType_Other", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Searchablepdf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_Searchablepdf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Aa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Aa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Abc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Abc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ascii() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ascii", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Def() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Def", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ghi() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ghi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ha() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ha", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Jkl() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Jkl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_JpOther() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_JpOther", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ka() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ka", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ma() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ma", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Mno() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Mno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Na() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Na", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_NoSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_NoSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Other() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Other", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Prqs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Prqs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_RaWa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_RaWa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Sa() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Sa", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_SearchKey_Ta", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
