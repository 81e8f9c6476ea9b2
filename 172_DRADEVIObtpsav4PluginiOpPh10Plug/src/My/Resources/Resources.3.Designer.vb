Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  查找 Enable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CircuitMonitorSound_Enable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CircuitMonitorSound_Enable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampCharacterSize 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampCharacterPoint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampCharacterPoint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampColor 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampColor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampHorizontal 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampHorizontal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampHorizontalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampHorizontalEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampPosition 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampPosition", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStampBlankPageInsert 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampBlankPageInsert() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampBlankPageInsert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStampCopyInsert 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampCopyInsert() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampCopyInsert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStampCover 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampCover() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStampCover", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStartChapter 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartChapter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartChapter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStartPage 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartPage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampStartPrint 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartPrint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampStartPrint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampType 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampVertical 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampVertical", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 PageStampVerticalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ColumnName_PageStampVerticalEna" & _
                        "ble", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CompressCompactPDF 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressCompactPDF() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressCompactPDF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CompressJPEG 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressJPEG() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressJPEG", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CompressMono 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressMono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CompressMono", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Connect 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Connect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Connect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CorpURL 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CorpURL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CorpURL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CounterLimitAction 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CounterLimitAction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CounterLimitAction", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CoverDuplex 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CoverDuplex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CoverDuplex", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampCharacterSize 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampCharacterSize() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampCharacterSize", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampColor 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampColor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampHorizontal 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampHorizontal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampHorizontalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampHorizontalEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampOnly1stPage 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampOnly1stPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampOnly1stPage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampPosition 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampPosition", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampType 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampTypeSelect 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampTypeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampTypeSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampTypeUser 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampTypeUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampTypeUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampVertical 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampVertical", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 CStampVerticalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_CStampVerticalEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampCharacterSize 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampCharacterPoint() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampCharacterPoint", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampColor 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampColor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampDateType 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampDateType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampDateType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampHorizontal 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampHorizontal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampHorizontal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampHorizontalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampHorizontalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampHorizontalEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampOnly1stPage 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampOnly1stPage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampOnly1stPage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampPosition 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampPosition() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampPosition", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampTimeType 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampTimeType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampTimeType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampVertical 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampVertical() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampVertical", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DateStampVerticalEnable 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampVerticalEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DateStampVerticalEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Default 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Default() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Default", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Density 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Density() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Density", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DeviceEmail 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DeviceEmail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DeviceEmail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DeviceName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DeviceName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DeviceName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DialType 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DialType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DialType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DirectHosting 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DirectHosting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DirectHosting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Direction 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Direction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Direction", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DividedReading 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DividedReading() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DividedReading", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsDomainAutoObtain 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsDomainAutoObtain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsDomainAutoObtain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsDomainName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsDomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsDomainName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsHostName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsHostName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsHostName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsSearchDomainName1 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsSearchDomainName2 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsSearchDomainName3 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsSearchDomainName3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DnsServerAutoObtain 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsServerAutoObtain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DnsServerAutoObtain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DNSServerSetting1 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DNSServerSetting2 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DNSServerSetting3 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DNSServerSetting3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DomainName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DomainName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DomainName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Duplex 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Duplex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Duplex", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 DynamicDnsSetting 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DynamicDnsSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_DynamicDnsSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 ECM 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ECM() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ECM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EmailContent 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailContent() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailContent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EmailContentsName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailContentsName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailContentsName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EmailDest 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailDest() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailDest", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 SubjectName 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailSubjectName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailSubjectName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EmailTitle 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EmailTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncipherPdfSetting 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncipherPdfSetting_ChangeAuthorizePassword 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_ChangeAuthorizePassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_ChangeAuthor" & _
                        "izePassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncipherPdfSetting_EncipherLevel 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_EncipherLevel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_EncipherLeve" & _
                        "l", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncipherPdfSetting_OpenPassword 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_OpenPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_OpenPasswo" & _
                        "rd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncipherPdfSetting_PermitChangeLevel 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_PermitChangeLevel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncipherPdfSetting_PermitChang" & _
                        "eLevel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EncryptionAlgorithm 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EncryptionAlgorithm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Erase 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Erase() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_Erase", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EspAuthAlgorithm 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EspAuthAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EspAuthAlgorithm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 EspEncryptionAlgorithm 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EspEncryptionAlgorithm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_EspEncryptionAlgorithm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 ExtractImage 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ExtractImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_ExtractImage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 Faxファクス通常設定_原稿枚数 的本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FaxCommonMode_NumberOfOriginal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FaxCommonMode_NumberOfOriginal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FCode の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FCodePassWord の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FCodePassWord() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FCodePassWord", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FileFormat の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FileFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FileFormat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FileName の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FileName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FileName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FillImage の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FillImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FillImage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FtpdEnable の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpdEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpdEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FtpEnable の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpEnable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 FtpPortNo の本地化字符串。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_ColumnName_FtpPortNo", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
