Option Strict On
Option Explicit On


Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Copy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Copy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_FaxSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_FaxSend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Print() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Print", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_PrintSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_PrintSend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Scan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Scan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Scanner() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AuthSetting_Scanner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AutoColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AutoColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AutoExpo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_AutoExpo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BackDensity() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BackDensity", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BindDirection() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BindDirection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BonjourEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BonjourEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BonjourName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BonjourName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BookCopy() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BookCopy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BoxScanToUsb() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_BoxScanToUsb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Brightness() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Brightness", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CapsuleMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CapsuleMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CenterErase() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CenterErase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Chain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Chain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CHeaderFooterStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CHeaderFooterStampEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CheckCertificate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CheckCertificate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ChunkSend() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ChunkSend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CircuitMonitorSound_Enable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CircuitMonitorSound_Enable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CN() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CN", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampCharacterPoint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampCharacterPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampHorizontalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampBlankPageInsert() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampBlankPageInsert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampCopyInsert() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampCopyInsert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampCover() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStampCover", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartChapter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartChapter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampStartPrint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ColumnName_PageStampVerticalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressCompactPDF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressCompactPDF", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressJPEG() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressJPEG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressMono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CompressMono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Connect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Connect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CorpURL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CorpURL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CounterLimitAction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CounterLimitAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CoverDuplex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CoverDuplex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampCharacterSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampCharacterSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampHorizontalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampOnly1stPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampOnly1stPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampTypeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampTypeSelect", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampTypeUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampTypeUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_CStampVerticalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampCharacterPoint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampCharacterPoint", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampDateType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampDateType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampHorizontalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampOnly1stPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampOnly1stPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampPosition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampTimeType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampTimeType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DateStampVerticalEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Default() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Default", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeleteJobLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeleteJobLock", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Density() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Density", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeviceEmail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeviceEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeviceName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DeviceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DfsSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DfsSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DialType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DialType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DirectHosting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DirectHosting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Direction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Direction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DividedReading() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DividedReading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsDomainAutoObtain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsDomainAutoObtain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsDomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsDomainName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsHostName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsHostName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainAutoObtain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainAutoObtain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsSearchDomainName3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsServerAutoObtain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DnsServerAutoObtain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DNSServerSetting3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DomainName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Duplex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_Duplex", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DynamicDnsSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_DynamicDnsSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ECM() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_ColumnName_ECM", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
