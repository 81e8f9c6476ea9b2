' CProgramKey holds one program key entry: its number, its name, "On"/"Off" and "True"/"False"
' strings, and five nested configuration objects plus a licence object. An edit flag drives
' IsEntry, IsEdited, IsError and IsExist. Several string settings also have Boolean views marked
' XmlIgnore, so only the string forms reach XML. For tab-separated export, the shared constructor
' builds the column names once and GetPackageHeader joins them. GetPackageDataRecord reads one
' value per column through dotted property paths, so the two lists must stay in the same order. A
' similar header and record pair writes the S/MIME certificate.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace Address
    ''' <summary>Program Key 設定一覧クラス</summary>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

#Region "CLASS固有データ定数"
        ''' <summary>
        ''' This is the pad width used by DispKeyNo, so a KeyNo of "5" is shown as "005".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' These are the two stored forms of ReferAuthority. IsEnableReferAuthority writes one of
        ''' them and treats only REFERAUTHORITY_ON as enabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"
#End Region

#Region "メンバー変数"
        ''' <summary>KeyNo,3桁限定</summary>
        Private myKeyNo As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' This field has no initializer. The constructor sets it to REFERAUTHORITY_ON, so a new
        ''' key starts with refer authority on. SetDefault never resets it.
        ''' </summary>
        Private myReferAuthority As String    '"On" or "Off"
        'ON/OFF設定
        ''' <summary>On/Off設定</summary>
        Private myEnableScanSetting As String = ""
        ''' <summary>On/Off設定</summary>
        Private myEnableCommunicationSetting As String = ""

        ''' <summary>
        ''' The nested objects are created with the instance because the constructor's call to
        ''' SetDefault calls SetDefault on each of them right away.
        ''' </summary>
        Private myJobCommonConfiguration As New CJobCommonConfiguration()
        Private myScanConfiguration As New CScanConfiguration()
        Private myPrintConfiguration As New CPrintConfiguration()
        Private mySendConfiguration As New CSendConfiguration()
        Private myFaxConfiguration As New CFaxConfiguration()

        ''' <summary>
        ''' A new key starts as NotRegistered. IsEntry, IsEdited and IsError all return False for
        ''' this flag, so a fresh key does not count as existing.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

        ''' <summary>
        ''' This field stays Nothing until the constructor assigns a new CReferLicence after
        ''' SetDefault. SetDefault does not touch it, so resetting a key keeps its licence settings.
        ''' </summary>
        Private myReferLicence As CReferLicence
#End Region

#Region "property"
        ''' <summary>KeyNo</summary>
        Public Property KeyNo() As String
            Get
                Return Me.myKeyNo
            End Get
            Set(ByVal value As String)
                Me.myKeyNo = value
            End Set
        End Property
        ''' <summary>ProgramKey名</summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>On/Off設定</summary>
        Public Property ReferAuthority() As String
            Get
                Return Me.myReferAuthority
            End Get
            Set(ByVal value As String)
                Me.myReferAuthority = value
            End Set
        End Property

        ''' <summary>On/Off設定</summary>
        Public Property EnableScanSetting() As String
            Get
                Return Me.myEnableScanSetting
            End Get
            Set(ByVal value As String)
                Me.myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>On/Off設定</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                Me.myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>ジョブ共通設定</summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                ' The getter returns the live object, so a caller that changes its members changes
                ' this key directly. The same holds for the other configuration properties; use
                ' Copy to get an independent key.
                Return Me.myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                Me.myJobCommonConfiguration = value
            End Set
        End Property

        ''' <summary>スキャン共通設定</summary>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return Me.myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                Me.myScanConfiguration = value
            End Set
        End Property

        ''' <summary>印刷共通設定</summary>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return Me.myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                Me.myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>送信共通設定</summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                Me.mySendConfiguration = value
            End Set
        End Property

        ''' <summary>FAX共通設定</summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                Me.myFaxConfiguration = value
            End Set
        End Property

        '20120517 オブジェクト転送対応 -------------------------
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' This flag is what IsEntry, IsEdited, IsError and IsExist read, and what
                ' collection-level counts look at. Copy carries it over unchanged.
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property
        '-----------------------------------------------------------------

        Public Property ReferLicence() As CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                Me.myReferLicence = value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' Order matters here. SetDefault(False) leaves KeyNo and EditFlag at their field
        ''' initializers, blanks Name, sets both enable strings to "False" and resets the five
        ''' configurations. Only then are the licence object and ReferAuthority set.
        ''' </summary>
        Public Sub New()
            SetDefault(False)
            Me.myReferLicence = New CReferLicence()
            Me.myReferAuthority = REFERAUTHORITY_ON

        End Sub
#End Region

#Region "method"

        ''' <summary>コピーを作成します</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The object initializer runs the constructor first and then overwrites every
            ' property. The nested configurations and the licence get their own Copy, so the
            ' result shares no mutable object with this key. String fields are passed across as
            ' they are.
            Return New CProgramKey() With { _
                .KeyNo = Me.KeyNo, _
                .Name = Me.Name, _
                .EditFlag = Me.EditFlag, _
                .EnableScanSetting = Me.EnableScanSetting, _
                .EnableCommunicationSetting = Me.EnableCommunicationSetting, _
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy(), _
                .ScanConfiguration = Me.ScanConfiguration.Copy(), _
                .PrintConfiguration = Me.PrintConfiguration.Copy(), _
                .SendConfiguration = Me.SendConfiguration.Copy(), _
                .FaxConfiguration = Me.FaxConfiguration.Copy(), _
                .ReferLicence = Me.ReferLicence.Copy(), _
                .ReferAuthority = Me.ReferAuthority}
        End Function

        ''' <summary>プロパティの値が同じであればTrueを返します</summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' Fields are checked in turn and the first mismatch returns False. EditFlag is not
            ' compared, so two keys that differ only in edit state are equal.
            With objInfo

                ' KeyNo and Name use String.Equals, so "5" and "005" differ, and so do names that
                ' differ only in case.
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False

                ' The enable strings are lowercased before comparison, so a stored "True" equals a
                ' stored "true".
                If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then Return False
                If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then Return False

                ' Each nested object decides equality through its own Equals, and so does the
                ' licence object.
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
                ' ReferAuthority is an exact string compare, so "On" and "on" are not equal here,
                ' although both are just strings in storage.
                If Me.ReferAuthority.Equals(.ReferAuthority) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>初期値を設定します</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' True makes this a full reset that also clears KeyNo and returns the key to
            ' NotRegistered. False, the constructor path, keeps the number and edit state and
            ' resets only the settings.
            If _DoInit = True Then
                Me.myKeyNo = ""
                Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            Me.myName = ""

            ' A Boolean False assigned to these String fields is converted by Visual Basic to the
            ' text "False". CBool in the Boolean views reads that text back as False.
            Me.myEnableScanSetting = False
            Me.myEnableCommunicationSetting = False

            ' Every nested configuration resets itself in place, so callers that hold references
            ' to these objects see the reset. The licence object and ReferAuthority are left
            ' alone.
            Me.myJobCommonConfiguration.SetDefault()
            Me.myScanConfiguration.SetDefault()
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myPrintConfiguration.SetDefault()

        End Sub

#End Region

#Region "UI operation"

        ''' <summary>画面表示用のKeyNoを返します</summary>
        ''' <remarks>3桁のゼロ埋めに変換する</remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Only numeric KeyNo values are padded. "7" shows as "007", "123" stays "123" and
                ' "1234" is not cut. A blank or non-numeric KeyNo shows as an empty string.
                If IsNumeric(Me.myKeyNo) = True Then
                    Return Me.myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        '20120523 機能権限対応 ------------------------------------------
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool needs the stored text to be a Boolean text such as "True" or "False", in
                ' any case. The setter always writes CStr(value), which is "True" or "False".
                Return CBool(Me.myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' This uses the same string-to-Boolean mapping as IsEnableCommunicationSetting.
                ' Because of XmlIgnore, only the string property EnableScanSetting is serialized.
                Return CBool(Me.myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableScanSetting = CStr(value)
            End Set
        End Property
        '--------------------------------------------------------------------------

        Public Function IsEntry() As Boolean

            ' A key counts as an entry when it is Added, Unchanged or Registered. Changed,
            ' NotRegistered and the import-error flags give False.
            Select Case (Me.myEditFlag)
                Case Common.CEnumDefine.EEditFlag.Added, _
                     Common.CEnumDefine.EEditFlag.Unchanged, _
                     Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public Function IsEdited() As Boolean

            ' This set differs from IsEntry: Changed counts and Registered does not. A key loaded
            ' as Registered is therefore not edited until its flag changes.
            Select Case (Me.myEditFlag)
                Case Common.CEnumDefine.EEditFlag.Added, _
                     Common.CEnumDefine.EEditFlag.Unchanged, _
                     Common.CEnumDefine.EEditFlag.Changed
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public Function IsError() As Boolean
            ' Only the two import error flags count as errors.
            Select Case (Me.myEditFlag)
                Case Common.CEnumDefine.EEditFlag.ImportError_Duplication, _
                    Common.CEnumDefine.EEditFlag.ImportError_Incompatible
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー含む存在を確認する</summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. A key flagged ImportError_Duplication fails IsEntry but
            ' passes IsError, so it exists. A NotRegistered key fails both.
            Return (IsEntry() Or IsError())
        End Function

        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Only the exact REFERAUTHORITY_ON text reads as True. "Off", Nothing and any
                ' other text read as False.
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, which keeps the field to "On"
                ' or "Off" after any write through this property.
                If value = True Then
                    Me.myReferAuthority = REFERAUTHORITY_ON
                Else
                    Me.myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' The SendMode text must match one of these spellings exactly, including case. An
            ' empty string maps to NotRegistered, which is separate from the explicit "None"
            ' value.
            Select Case (Me.mySendConfiguration.AddressInfo.SendMode)
                Case "Email"
                    Return CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return CEnumDefine.SendModeType.None
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav
                Case "IPFaxT38"
                    Return CEnumDefine.SendModeType.IPFaxT38
            End Select
        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognised. Any other text, including an empty string,
            ' maps to DoNotCare.
            Select Case (Me.mySendConfiguration.SendGroup)
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean

            ' This goes through WhatIsMySendGroup, so it follows the same exact-text rule and is
            ' False for DoNotCare.
            Select Case (WhatIsMySendGroup())

                Case CEnumDefine.SendGroupType.Scan
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        Public Function IsSendGroupFax() As Boolean
            ' Like IsSendGroupScan, this is True only when SendGroup is exactly "Fax".
            If WhatIsMySendGroup() <> CEnumDefine.SendGroupType.Fax Then
                Return False
            End If
            Return True
        End Function

        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' The network fax model text is matched exactly against "Monochrome" and "Color".
            Select Case (Me.myFaxConfiguration.NetworkFaxMode.Model)
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

#End Region

#Region "InportExport機能"
        ''' <summary>
        ''' Every instance shares these export column names. They are filled once in the shared
        ''' constructor, before any member of the class is first used, and their order sets the
        ''' column order of every export.
        ''' </summary>
        Private Shared m_PackageDataName As Specialized.StringCollection
        Shared Sub New()
            ' インポート/エキスポート機能で使われるヘッダー名定数
            CProgramKey.m_PackageDataName = New Specialized.StringCollection
            ' Each name is a column and must sit at the same position as its value path in
            ' GetPackageDataRecord. A name added, removed or moved here needs the same change
            ' there, or values fall under the wrong headings.
            CProgramKey.m_PackageDataName.Add("ProgramKeyNo") : CProgramKey.m_PackageDataName.Add("Name") : CProgramKey.m_PackageDataName.Add("SendGroup") : CProgramKey.m_PackageDataName.Add("SendMode")
            CProgramKey.m_PackageDataName.Add("UseReferLicence") : CProgramKey.m_PackageDataName.Add("ReferPossibleLevel") : CProgramKey.m_PackageDataName.Add("ReferGroupNo")
            CProgramKey.m_PackageDataName.Add("EMailTo")
            CProgramKey.m_PackageDataName.Add("FTPUser") : CProgramKey.m_PackageDataName.Add("FTPPassword") : CProgramKey.m_PackageDataName.Add("FTPFolder") : CProgramKey.m_PackageDataName.Add("FTPAddress") : CProgramKey.m_PackageDataName.Add("FTPPortNo") : CProgramKey.m_PackageDataName.Add("FTPProxy") : CProgramKey.m_PackageDataName.Add("FTPAnonymous") : CProgramKey.m_PackageDataName.Add("FTPPassive")
            CProgramKey.m_PackageDataName.Add("SMBHost") : CProgramKey.m_PackageDataName.Add("SMBUser") : CProgramKey.m_PackageDataName.Add("SMBPassword") : CProgramKey.m_PackageDataName.Add("SMBFolder")
            CProgramKey.m_PackageDataName.Add("BoxName") : CProgramKey.m_PackageDataName.Add("BoxID")
            CProgramKey.m_PackageDataName.Add("FaxPhoneNumber") : CProgramKey.m_PackageDataName.Add("IfaxTo") : CProgramKey.m_PackageDataName.Add("SipFaxPhoneNumber") : CProgramKey.m_PackageDataName.Add("IPAddressFaxHost") : CProgramKey.m_PackageDataName.Add("IPAddressFax PortNo")
            CProgramKey.m_PackageDataName.Add("AbbrNo") : CProgramKey.m_PackageDataName.Add("GroupAbbrNo") : CProgramKey.m_PackageDataName.Add("SmimeData")
            CProgramKey.m_PackageDataName.Add("FaxCapability") : CProgramKey.m_PackageDataName.Add("FaxCommLineAuto") : CProgramKey.m_PackageDataName.Add("FaxCommLineLine") : CProgramKey.m_PackageDataName.Add("FaxOverseas") : CProgramKey.m_PackageDataName.Add("FaxECM") : CProgramKey.m_PackageDataName.Add("FaxV34Modem") : CProgramKey.m_PackageDataName.Add("FaxCheck") : CProgramKey.m_PackageDataName.Add("NetworkFaxModel")
            CProgramKey.m_PackageDataName.Add("IfaxCapability") : CProgramKey.m_PackageDataName.Add("Resol200_100") : CProgramKey.m_PackageDataName.Add("Resol200_200") : CProgramKey.m_PackageDataName.Add("Resol400_400") : CProgramKey.m_PackageDataName.Add("Resol600_600") : CProgramKey.m_PackageDataName.Add("FaxOriginalWidth1") : CProgramKey.m_PackageDataName.Add("FaxOriginalWidth2") : CProgramKey.m_PackageDataName.Add("FaxOriginalWidth3") : CProgramKey.m_PackageDataName.Add("Compression_Mh") : CProgramKey.m_PackageDataName.Add("Compression_Mr") : CProgramKey.m_PackageDataName.Add("Compression_Mmr")
            CProgramKey.m_PackageDataName.Add("EnableScanSetting") : CProgramKey.m_PackageDataName.Add("EnableCommunicationSetting") : CProgramKey.m_PackageDataName.Add("JobName") : CProgramKey.m_PackageDataName.Add("ColorInfoAuto") : CProgramKey.m_PackageDataName.Add("ColorInfoMode") : CProgramKey.m_PackageDataName.Add("AutoExpo") : CProgramKey.m_PackageDataName.Add("Brightness") : CProgramKey.m_PackageDataName.Add("Density") : CProgramKey.m_PackageDataName.Add("MonochromeDensity") : CProgramKey.m_PackageDataName.Add("BackGroundDensity") : CProgramKey.m_PackageDataName.Add("DuplexMode") : CProgramKey.m_PackageDataName.Add("CoverAndDuplex") : CProgramKey.m_PackageDataName.Add("DividedReading") : CProgramKey.m_PackageDataName.Add("Thick") : CProgramKey.m_PackageDataName.Add("NoImageAreaErase") : CProgramKey.m_PackageDataName.Add("FullRangeImage") : CProgramKey.m_PackageDataName.Add("DoneStamp") : CProgramKey.m_PackageDataName.Add("OriginalOrientation") : CProgramKey.m_PackageDataName.Add("OriginalImage") : CProgramKey.m_PackageDataName.Add("OriginalSize_Auto") : CProgramKey.m_PackageDataName.Add("OriginalSize_SizeCode") : CProgramKey.m_PackageDataName.Add("OriginalSize_Dimension_X") : CProgramKey.m_PackageDataName.Add("OriginalSize_Dimension_Y") : CProgramKey.m_PackageDataName.Add("OriginalSize_FeedDirection") : CProgramKey.m_PackageDataName.Add("SpecialOriginModeType")
            CProgramKey.m_PackageDataName.Add("Resolution") : CProgramKey.m_PackageDataName.Add("FileFormat") : CProgramKey.m_PackageDataName.Add("PdfMergeType") : CProgramKey.m_PackageDataName.Add("OutputPageMode") : CProgramKey.m_PackageDataName.Add("Zoom_Auto") : CProgramKey.m_PackageDataName.Add("Zoom_X") : CProgramKey.m_PackageDataName.Add("Zoom_Y") : CProgramKey.m_PackageDataName.Add("OriginalErase_FrameErase") : CProgramKey.m_PackageDataName.Add("OriginalErase_Center") : CProgramKey.m_PackageDataName.Add("OriginalErase_Top") : CProgramKey.m_PackageDataName.Add("OriginalErase_Bottom") : CProgramKey.m_PackageDataName.Add("OriginalErase_Right") : CProgramKey.m_PackageDataName.Add("OriginalErase_Left") : CProgramKey.m_PackageDataName.Add("Bind_Auto") : CProgramKey.m_PackageDataName.Add("Bind_Direction") : CProgramKey.m_PackageDataName.Add("BookCopy_Enable") : CProgramKey.m_PackageDataName.Add("BookCopy_BookCopyType") : CProgramKey.m_PackageDataName.Add("BookCopy_Bind")
            CProgramKey.m_PackageDataName.Add("Stamp_Enable") : CProgramKey.m_PackageDataName.Add("Stamp_Only1stPage") : CProgramKey.m_PackageDataName.Add("Stamp_TypeSelect") : CProgramKey.m_PackageDataName.Add("Stamp_Type") : CProgramKey.m_PackageDataName.Add("Stamp_DownloadFileID") : CProgramKey.m_PackageDataName.Add("Stamp_Position") : CProgramKey.m_PackageDataName.Add("Stamp_Horizontal_Enable") : CProgramKey.m_PackageDataName.Add("Stamp_Horizontal_Direction") : CProgramKey.m_PackageDataName.Add("Stamp_Horizontal_Value") : CProgramKey.m_PackageDataName.Add("Stamp_Vertical_Enable") : CProgramKey.m_PackageDataName.Add("Stamp_Vertical_Direction") : CProgramKey.m_PackageDataName.Add("Stamp_Vertical_Value") : CProgramKey.m_PackageDataName.Add("Stamp_CharacterSize") : CProgramKey.m_PackageDataName.Add("Stamp_Color")
            CProgramKey.m_PackageDataName.Add("DateStamp_Enable") : CProgramKey.m_PackageDataName.Add("DateStamp_Only1stPage") : CProgramKey.m_PackageDataName.Add("DateStamp_DateType") : CProgramKey.m_PackageDataName.Add("DateStamp_TimeType") : CProgramKey.m_PackageDataName.Add("DateStamp_CharacterPoint") : CProgramKey.m_PackageDataName.Add("DateStamp_Position") : CProgramKey.m_PackageDataName.Add("DateStamp_Horizontal_Enable") : CProgramKey.m_PackageDataName.Add("DateStamp_Horizontal_Direction") : CProgramKey.m_PackageDataName.Add("DateStamp_Horizontal_Value") : CProgramKey.m_PackageDataName.Add("DateStamp_Vertical_Enable") : CProgramKey.m_PackageDataName.Add("DateStamp_Vertical_Direction") : CProgramKey.m_PackageDataName.Add("DateStamp_Vertical_Value") : CProgramKey.m_PackageDataName.Add("DateStamp_Color")
            CProgramKey.m_PackageDataName.Add("PageStamp_Enable") : CProgramKey.m_PackageDataName.Add("PageStamp_Type") : CProgramKey.m_PackageDataName.Add("PageStamp_StartPage") : CProgramKey.m_PackageDataName.Add("PageStamp_StartChapter") : CProgramKey.m_PackageDataName.Add("PageStamp_Position") : CProgramKey.m_PackageDataName.Add("PageStamp_Horizontal_Enable") : CProgramKey.m_PackageDataName.Add("PageStamp_Horizontal_Direction") : CProgramKey.m_PackageDataName.Add("PageStamp_Horizontal_Value") : CProgramKey.m_PackageDataName.Add("PageStamp_Vertical_Enable") : CProgramKey.m_PackageDataName.Add("PageStamp_Vertical_Direction") : CProgramKey.m_PackageDataName.Add("PageStamp_Vertical_Value") : CProgramKey.m_PackageDataName.Add("PageStamp_Color") : CProgramKey.m_PackageDataName.Add("PageStamp_CharacterPoint")
            CProgramKey.m_PackageDataName.Add("HeaderFooterStamp_Enable") : CProgramKey.m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            CProgramKey.m_PackageDataName.Add("Notification") : CProgramKey.m_PackageDataName.Add("EmailModeTo")
            CProgramKey.m_PackageDataName.Add("EmailInfoSubjectNo") : CProgramKey.m_PackageDataName.Add("EmailInfoContentsNo")
            CProgramKey.m_PackageDataName.Add("Fcode") : CProgramKey.m_PackageDataName.Add("TxSUB") : CProgramKey.m_PackageDataName.Add("PasswordSend") : CProgramKey.m_PackageDataName.Add("TxPWD") : CProgramKey.m_PackageDataName.Add("Timer_Enable") : CProgramKey.m_PackageDataName.Add("TimeAccessValue_Hour") : CProgramKey.m_PackageDataName.Add("TimeAccessValue_Minute")
            CProgramKey.m_PackageDataName.Add("WebDavUser") : CProgramKey.m_PackageDataName.Add("WebDavPassword") : CProgramKey.m_PackageDataName.Add("WebDavFolder") : CProgramKey.m_PackageDataName.Add("WebDavAddress") : CProgramKey.m_PackageDataName.Add("WebDavPortNo") : CProgramKey.m_PackageDataName.Add("WebDavProxy") : CProgramKey.m_PackageDataName.Add("WebDavSsl")
            CProgramKey.m_PackageDataName.Add("IPFaxT38LineSetting") : CProgramKey.m_PackageDataName.Add("IPFaxT38TransmissionMethod") : CProgramKey.m_PackageDataName.Add("IPFaxT38DirectMethodIPAddressURI") : CProgramKey.m_PackageDataName.Add("IPFaxT38DirectMethodPortNumber") : CProgramKey.m_PackageDataName.Add("IPFaxT38SipServerMethodSipUserName") : CProgramKey.m_PackageDataName.Add("IPFaxT38ConnectionMode")
            CProgramKey.m_PackageDataName.Add("Compression_JpegColor") : CProgramKey.m_PackageDataName.Add("Compression_JpegGray")
            CProgramKey.m_PackageDataName.Add("GroundAdjustmentMode") : CProgramKey.m_PackageDataName.Add("PageUnit") : CProgramKey.m_PackageDataName.Add("DateStamp_CharacterType") : CProgramKey.m_PackageDataName.Add("PageStamp_CharacterType") : CProgramKey.m_PackageDataName.Add("SearchablePdf_Enable") : CProgramKey.m_PackageDataName.Add("SearchablePdf_SelectLanguage") : CProgramKey.m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            CProgramKey.m_PackageDataName.Add("OutlinePdf") : CProgramKey.m_PackageDataName.Add("EmailInfoAttachmentFileSetting") : CProgramKey.m_PackageDataName.Add("PDF_A") : CProgramKey.m_PackageDataName.Add("LinearizedPdf") : CProgramKey.m_PackageDataName.Add("OfficeOpenXml_OcrEnable") : CProgramKey.m_PackageDataName.Add("OfficeOpenXml_SelectLanguage") : CProgramKey.m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting") : CProgramKey.m_PackageDataName.Add("WhitePaperRemoval")
            ' FaxResolution is placed between WhitePaperRemoval and ThinPaperOriginMode. That
            ' matches "ScanConfiguration.FaxResolution.Type" in the paths array.
            CProgramKey.m_PackageDataName.Add("FaxResolution")
            CProgramKey.m_PackageDataName.Add("ThinPaperOriginMode") : CProgramKey.m_PackageDataName.Add("DespeckleOriginMode") : CProgramKey.m_PackageDataName.Add("SearchablePdfAutoFileName") : CProgramKey.m_PackageDataName.Add("OfficeOpenXml_ OutputType")
            CProgramKey.m_PackageDataName.Add("SignatureSetting_Signature") : CProgramKey.m_PackageDataName.Add("SignatureSetting_EncryptionLevel")

        End Sub

        ''' <summary>パッケージヘッダーレコード</summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' フィールド（タブ区切り文字列）を生成して返す
            Dim buf As New Text.StringBuilder()
            ' The optional NetworkType column is written first, matching the "NW2" value that
            ' GetPackageDataRecord writes first when isVLAN is True.
            If isVLAN = True Then
                buf.Append("NetworkType" & vbTab)
            End If
            ' Every name but the last is followed by a tab, and the last is appended alone, so
            ' there is no trailing tab. Names A, B, C give "A<tab>B<tab>C"; with isVLAN,
            ' "NetworkType<tab>A<tab>B<tab>C".
            For buf_count As Integer = 0 To CProgramKey.m_PackageDataName.Count - 2
                buf.Append(CProgramKey.m_PackageDataName(buf_count) & vbTab)
            Next
            buf.Append(CProgramKey.m_PackageDataName(CProgramKey.m_PackageDataName.Count - 1))
            ' ヘッダーレコードを返す
            Return buf.ToString
        End Function

        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim buf As New Text.StringBuilder()
            ' Each entry is a dotted property path walked from this key by
            ' CDataUtility.GetValueByPath. For example, "SendConfiguration.AddressInfo.SendMode"
            ' reads SendConfiguration, then AddressInfo, then SendMode. "EnableScanSetting" and
            ' "EnableCommunicationSetting" export the stored strings, not the Boolean views.
            Dim paths() As String = New String() {"KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", _
                    "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", _
                    "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                    "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                    "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                    "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                    "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                    "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", _
                    "SendConfiguration.AddressInfo.SmbMode.Folder", _
                    "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                    "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                    "SendConfiguration.AddressInfo.AbbrNo", _
                    "SendConfiguration.AddressInfo.GroupAbbrNo", _
                    "SendConfiguration.AddressInfo.SmimeData", _
                    "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", "FaxConfiguration.NetworkFaxMode.Model", _
                    "FaxConfiguration.IfaxMode.Capability.IfaxCapability", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", "EnableScanSetting", "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                    "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", "ScanConfiguration.SpecialOriginModeType", "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", _
                    "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                    "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                    "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                    "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                    "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                    "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", _
                    "FaxConfiguration.FaxSendMode.FCode", "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                    "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                    "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                    "SendConfiguration.AddressInfo.WebDavMode.Proxy", "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                    "SendConfiguration.AddressInfo.IPFaxT38.LineSetting", "SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod", "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.IPAddressURI", "SendConfiguration.AddressInfo.IPFaxT38.DirectMethod.PortNumber", "SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod.SipUserName", "SendConfiguration.AddressInfo.IPFaxT38.ConnectionMode", _
                    "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                    "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", "ScanConfiguration.PageUnit", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
                    "ScanConfiguration.OutlinePdf", _
                    "SendConfiguration.EmailInfo.AttachmentFileSetting", "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", "ScanConfiguration.OfficeOpenXml.SelectLanguage", "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
                    "ScanConfiguration.WhitePaperRemoval", "ScanConfiguration.FaxResolution.Type", "ScanConfiguration.ThinPaperOriginMode", "ScanConfiguration.DespeckleOriginMode", "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", "ScanConfiguration.OfficeOpenXml.OutputType", _
                    "ScanConfiguration.SignatureSetting.Signature", "ScanConfiguration.SignatureSetting.EncryptionLevel"}
            ' With isVLAN, the record starts with "NW2" so that it lines up under the NetworkType
            ' column of the header.
            If isVLAN = True Then
                buf.Append("NW2" & vbTab)
            End If
            Dim path As String
            ' Values are joined exactly as the header names are: a tab after each value but the
            ' last.
            For i As Integer = 0 To paths.Length - 1
                path = paths(i)
                buf.Append(CDataUtility.GetValueByPath(Me, path))
                If i <> paths.Length - 1 Then buf.Append(vbTab)
            Next
            Return buf.ToString()

        End Function

        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim stHeader As String
            ' The S/MIME export has four fixed columns, with NetworkType in front when isVLAN is
            ' True. GetSmimePackageDataRecord writes values in this same order.
            If isVLAN = True Then
                stHeader = "NetworkType" & vbTab & "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Else
                stHeader = "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            End If
            Return stHeader
        End Function

        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim record As String
            Dim cerSize As Int32 = 0
            ' The certificate is held as hex text, two characters per byte.
            Dim CertificationData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Length / 2 is a floating-point division that Convert.ToInt32 rounds, so "0A1B2C"
                ' has length 6 and gives a size of 3. With no certificate the size stays 0.
                cerSize = Convert.ToInt32(CertificationData.Length / 2)
            End If
            If isVLAN = True Then
                ' "ProgramKey" fills the AddressType column and KeyNo fills AddressNo. The hex
                ' certificate is turned into the exported form by
                ' CDataUtility.ConvertHexDataToMimeData.
                record = "NW2" & vbTab & "ProgramKey" & vbTab & Me.KeyNo & vbTab & cerSize & vbTab & CDataUtility.ConvertHexDataToMimeData(CertificationData)
            Else
                record = "ProgramKey" & vbTab & Me.KeyNo & vbTab & cerSize & vbTab & CDataUtility.ConvertHexDataToMimeData(CertificationData)
            End If
            Return record
        End Function
#End Region


    End Class
End Namespace
