Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterSizePoint8() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterSizePoint8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSerif_Abroad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSerif_Abroad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSerif_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSerif_Japan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSunserif_Abroad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSunserif_Abroad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSunserif_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComCharacterTypeSunserif_Japan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorBlack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorBlack", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorBlue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorBlue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorCyan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorCyan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorGreen() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorGreen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorMagenta() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorMagenta", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorRed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorRed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorYellow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComColorYellow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComDatePage5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionLeft() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionRight() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComHorizontalDirectionRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionCenterTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionLeftTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightBottom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightCenter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightCenter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComPositionRightTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertFrontOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertFrontOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertSkip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCopyInsertSkip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverFrontOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverFrontOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComStampCoverOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComVerticalDirectionNone() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComVerticalDirectionNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComVerticalDirectionTop() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampComVerticalDirectionTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampStartChapter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampStartChapter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampStartPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PageStampStartPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDimensionX() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDimensionX", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDimensionY() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDimensionY", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDirectionLEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDirectionLEF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDirectionSEF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperFeedDirectionSEF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingAuto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingAuto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingCustom() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingCustom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingStandard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PaperSizeSettingStandard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PasswordAgreementOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PasswordAgreementOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PasswordAgreementOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PasswordAgreementOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PdfMergeType_Character() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PdfMergeType_Character", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PdfMergeType_Image() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PdfMergeType_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PerfectForwardSecrecy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PerfectForwardSecrecy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermanentSettingAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermanentSettingAct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermanentSettingNotAct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermanentSettingNotAct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Permission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Permission", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PermitChangeLevel_Type6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_Off() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_Off", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_TransPort() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_TransPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_Tunnel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Pfs_CapsuleMode_Tunnel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_possible() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_possible", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PowerManageSleepNoSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PowerManageSleepNoSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PreSharedKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PreSharedKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrintMode_NPrinter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrintMode_NPrinter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrintMode_PServer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrintMode_PServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrivPasswordDisableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrivPasswordDisableMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrivPasswordEnableMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PrivPasswordEnableMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Prohibition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Prohibition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AddressInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AddressInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AddressSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AddressSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_AuthSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_BasicInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_BasicInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_BoxInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_BoxInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_CounterInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_CounterInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_DeviceInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_DeviceInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_IndexSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_IndexSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_TrackSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_TrackSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_UserSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_PSDAFunction_UserSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_AuthPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_AuthPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_AuthPrivPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_AuthPrivPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_None() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReadUserSecurityLevel_None", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReceiveType_Auto() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReceiveType_Auto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReceiveType_Manual() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_ReceiveType_Manual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group_Address() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group_Address", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group_Level() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_Referlicence_Name_Group_Level", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
