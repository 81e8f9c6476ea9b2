' Holds one program key record: its number, name, two enable flags, edit state, refer settings and
' five nested configuration objects. It turns that record into XML-serializable data, display
' values and tab-separated package rows. The constructor builds the nested objects before calling
' SetDefault, which resets them through their own SetDefault, and Copy and Equals both delegate to
' each nested object's own Copy and Equals. Edit-state helpers classify myEditFlag, and the WhatIs
' helpers map strings read from the send and fax configurations onto enums. For package output,
' the shared constructor fills the header name list once, and GetPackageHeader and
' GetPackageDataRecord emit matching columns in the same order with an optional leading
' network-type column; the S/MIME pair does the same for certificate rows.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace Address
    ''' <summary>
    ''' プログラムキーに関するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

#Region "Constructor"

        ''' <summary>
        ''' Width that DispKeyNo pads a numeric key number to, so "7" is shown as "007"; longer
        ''' numbers are left as they are.
        ''' </summary>
        Public Const LENGTH_NUMBER = 3
        ''' <summary>
        ''' ReferAuthorityの表示/非表示を表す値
        ''' </summary>
        ''' <remarks></remarks>
        Public Const REFERAUTHORITY_ON = "On"
        ''' <summary>
        ''' These two are the only values the IsEnableReferAuthority setter writes into
        ''' myReferAuthority, and its getter treats every value other than REFERAUTHORITY_ON as off.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF = "Off"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' The key number starts empty, so DispKeyNo returns an empty string until a numeric
            ' key number is assigned.
            Me.myKeyNo = ""
            Me.myName = ""

            ' These empty strings are short-lived: SetDefault(False) below overwrites both enable
            ' flags with the string "False".
            Me.myEnableScanSetting = ""
            Me.myEnableCommunicationSetting = ""

            ' The five configuration objects must exist before SetDefault runs, because SetDefault
            ' calls SetDefault on each of them and would fail on a Nothing reference.
            Me.myJobCommonConfiguration = New CJobCommonConfiguration()
            Me.myScanConfiguration = New CScanConfiguration()
            Me.myPrintConfiguration = New CPrintConfiguration()
            Me.mySendConfiguration = New CSendConfiguration()
            Me.myFaxConfiguration = New CFaxConfiguration()

            ' Set here explicitly because SetDefault(False) resets everything except the key
            ' number and the edit flag, so a new key starts as NotRegistered.
            Me.myEditFlag = EEditFlag.NotRegistered
            ' With False, SetDefault leaves myKeyNo and myEditFlag as set above and resets the
            ' name, the two enable flags and the five configurations.
            Me.SetDefault(False)
            ' SetDefault never touches myReferLicence, so creating it after that call does not
            ' change its initial state.
            Me.myReferLicence = New CReferLicence()
            ' A new key starts with refer authority on, so IsEnableReferAuthority reads True until
            ' it is set otherwise.
            Me.myReferAuthority = REFERAUTHORITY_ON
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The object initializer first runs the parameterless constructor, building default
            ' nested objects and calling SetDefault, then overwrites every member from this
            ' instance. The nested configurations and ReferLicence come from their own Copy
            ' methods rather than being assigned by reference. EditFlag is carried over too,
            ' although Equals does not compare it.
            Return New CProgramKey With _
            { _
                .KeyNo = Me.KeyNo, _
                .Name = Me.Name, _
                .EditFlag = Me.EditFlag, _
                .EnableScanSetting = Me.EnableScanSetting, _
                .EnableCommunicationSetting = Me.EnableCommunicationSetting, _
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy, _
                .ScanConfiguration = Me.ScanConfiguration.Copy, _
                .PrintConfiguration = Me.PrintConfiguration.Copy, _
                .SendConfiguration = Me.SendConfiguration.Copy, _
                .FaxConfiguration = Me.FaxConfiguration.Copy, _
                .ReferLicence = Me.ReferLicence.Copy, _
                .ReferAuthority = Me.ReferAuthority _
            }

        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較用</param>
        ''' <returns>[判定結果]True:一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' Comparison stops at the first differing member, in the order below. EditFlag is
            ' never compared, so a key and a copy whose edit state has since changed still count
            ' as equal. A Nothing objInfo raises NullReferenceException at the first member access
            ' instead of returning False.
            With objInfo
                '中身比較
                If Me.KeyNo.Equals(.KeyNo) = False Then Return False
                ' Key number and name use String.Equals, an ordinal, case-sensitive comparison, so
                ' the names "Scan" and "scan" make two keys unequal.
                If Me.Name.Equals(.Name) = False Then Return False
                ' Both enable flags are lowered before comparing, so "True" and "true" count as
                ' equal; the flags are plain strings that can be set directly or through the
                ' Boolean setters, which write "True" or "False".
                If Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then Return False
                If Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then Return False

                ' Each nested configuration decides its own equality through its Equals method.
                If Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then Return False
                If Me.ScanConfiguration.Equals(.ScanConfiguration) = False Then Return False
                If Me.PrintConfiguration.Equals(.PrintConfiguration) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
                ' ReferAuthority is compared case-sensitively, unlike the two enable flags, so
                ' "On" and "on" make the keys unequal.
                If Me.ReferAuthority.Equals(.ReferAuthority) = False Then Return False

                ' Reached only when every compared member matched.
                Return True
            End With
        End Function
#End Region

#Region "Property"
        ''' <summary>
        ''' プログラムキー番号
        ''' </summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        ''' <summary>
        ''' プログラムキー名
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Raw On/Off string that XmlSerializer writes; IsEnableReferAuthority is the Boolean view
        ''' over the same field and is excluded from XML.
        ''' </summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' String form of the scan-edit flag, which is what XmlSerializer writes; the Boolean
        ''' IsEnableScanSetting is marked XmlIgnore, so only this form reaches XML.
        ''' </summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Same arrangement as EnableScanSetting, with IsEnableCommunicationSetting as the Boolean
        ''' view that stays out of XML.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores whatever it is given; SetDefault, Copy and Equals all dereference this
        ''' object, so it must not be left as Nothing.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Read by IsEntry, IsEdited, IsError and IsExist through myEditFlag; Copy preserves it but
        ''' Equals ignores it.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Copied and compared along with the configurations, and it supplies the UseReferLicence,
        ''' ReferPossibleLevel and ReferGroupNo package columns; SetDefault leaves it as it is.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' 初期設定
        ''' </summary>
        ''' <param name="_DoInit">[IN]初期化対象フラグ(True：すべて初期化、False：キー番号,登録状態以外初期化)</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' True clears the identity as well. False keeps the key number and edit state, so a
            ' slot can be emptied of content while keeping its number and state.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = ""

            ' A Boolean is assigned to a String field here, so each field receives "False", which
            ' CBool in the Boolean getters reads back as False.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False

            ' Each configuration resets itself; myReferLicence and myReferAuthority are not part
            ' of this reset.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' [表示用]番号を取得する。
        ''' </summary>
        ''' <value>3桁の文字</value>
        ''' <returns>番号</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric accepts the key number only when it parses as a number; the empty
                ' string and Nothing give an empty display string.
                If IsNumeric(myKeyNo) = True Then
                    ' PadLeft only adds zeros and never truncates: "12" becomes "012", while
                    ' "1234" stays "1234".
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' [表示用]各通信設定の入力可否を取得する
        ''' </summary>
        ''' <value>True:可 False:否</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool parses the stored string, so "True" or "False" in any letter case works,
                ' while a value it cannot parse, such as the empty string, raises
                ' InvalidCastException. After construction the field holds "False" from
                ' SetDefault.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its string form "True" or "False", so the XML-visible
                ' EnableCommunicationSetting changes with it.
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' [表示用]各スキャン設定の入力可否を取得する
        ''' </summary>
        ''' <value>True:可 False:否</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same parsing as IsEnableCommunicationSetting, applied to myEnableScanSetting.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Stored as "True" or "False", which EnableScanSetting then exposes and
                ' XmlSerializer writes.
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' [表示用]登録済データかを返す
        ''' </summary>
        ''' <value>True:登録済データ False:未登録データ</value>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Deleted is not an entry, though IsEdited counts it as edited. The error states are not
            ' entries either.
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' EditFlagが編集状態(Appended/Modified/Deleted)であるかを返す
        ''' </summary>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Registered, NotRegistered, OnError and OnErrorDuplicate all return False here.
            Select Case myEditFlag
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' EditFlagがエラー状態であるかを返す
        ''' </summary>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' IsExist combines this with IsEntry, so a key in either error state still counts as
            ' existing.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' [表示用]登録済データかを返す
        ''' </summary>
        ''' <value>True:登録済データ False:未登録データ</value>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for Appended, Modified, Registered, OnError and OnErrorDuplicate. False for NotRegistered
            ' and Del. Or evaluates both calls, which is harmless because neither has side
            ' effects.
            Return IsEntry() Or IsError()
        End Function


        ''' <summary>
        ''' [表示用]Referの利用を取得する
        ''' </summary>
        ''' <value>True:可 False:否</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Plain comparison against "On": "Off", "on", the empty string and Nothing all
                ' read as False.
                If Me.myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only the two constants are ever written here, so any other stored spelling
                ' becomes "On" or "Off" after the first set.
                If value = True Then
                    Me.myReferAuthority = REFERAUTHORITY_ON
                Else
                    Me.myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Modeの情報を取得する
        ''' </summary>
        ''' <returns>Modeの種類</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType
            ' Maps the send mode string of the address info onto SendModeType, one spelling per
            ' member. The empty string maps to NotRegistered while "None" maps to None, which
            ' keeps an unset mode apart from an explicit none. The value is read through
            ' SendConfiguration.AddressInfo, so both must be set.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                Case ""
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' Groupの情報を取得する
        ''' </summary>
        ''' <returns>Groupの種類</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' The send group string picks Scan or Fax; every other value, including the empty
            ' string, falls to DoNotCare, so callers can test for the two groups without handling
            ' anything else.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' Group=Scan[通信機能]を返す
        ''' </summary>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Wraps WhatIsMySendGroup, so it returns True only for the value that method maps to
            ' Scan.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Group=Fax[通信機能]を返す
        ''' </summary>
        ''' <returns>validate結果</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' Same as IsSendGroupScan, for the Fax group.
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Modelの情報を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Reads the network fax model from the fax configuration; only "Monochrome" and
            ' "Color" are matched here.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function
#End Region

#Region "Packege出力関連"
        ''' <summary>
        ''' Package出力項目定義文字列
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As New StringCollection

        ''' <summary>
        ''' Package出力項目定義文字列
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once, before the class is first used. The order of these names is the column
            ' order: name i labels the value read from path i of arrPath in GetPackageDataRecord,
            ' so adding or moving a column means changing both lists at the same position. For
            ' example, "ProgramKeyNo" labels "KeyNo" and "SendGroup" labels
            ' "SendConfiguration.SendGroup".
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")
            m_PackageDataName.Add("OriginalImage")
            m_PackageDataName.Add("OriginalSize_Auto")
            m_PackageDataName.Add("OriginalSize_SizeCode")
            m_PackageDataName.Add("OriginalSize_Dimension_X")
            m_PackageDataName.Add("OriginalSize_Dimension_Y")
            m_PackageDataName.Add("OriginalSize_FeedDirection")
            m_PackageDataName.Add("SpecialOriginModeType")
            m_PackageDataName.Add("Resolution")
            m_PackageDataName.Add("FileFormat")
            m_PackageDataName.Add("PdfMergeType")
            m_PackageDataName.Add("OutputPageMode")
            m_PackageDataName.Add("Zoom_Auto")
            m_PackageDataName.Add("Zoom_X")
            m_PackageDataName.Add("Zoom_Y")
            m_PackageDataName.Add("OriginalErase_FrameErase")
            m_PackageDataName.Add("OriginalErase_Center")
            m_PackageDataName.Add("OriginalErase_Top")
            m_PackageDataName.Add("OriginalErase_Bottom")
            m_PackageDataName.Add("OriginalErase_Right")
            m_PackageDataName.Add("OriginalErase_Left")
            m_PackageDataName.Add("Bind_Auto")
            m_PackageDataName.Add("Bind_Direction")
            m_PackageDataName.Add("BookCopy_Enable")
            m_PackageDataName.Add("BookCopy_BookCopyType")
            m_PackageDataName.Add("BookCopy_Bind")
            m_PackageDataName.Add("Stamp_Enable")
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            m_PackageDataName.Add("Stamp_Horizontal_Enable")
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")
            m_PackageDataName.Add("DateStamp_Enable")
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            m_PackageDataName.Add("DateStamp_Position")
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            m_PackageDataName.Add("DateStamp_Color")
            m_PackageDataName.Add("PageStamp_Enable")
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")
            m_PackageDataName.Add("PageStamp_Horizontal_Value")
            m_PackageDataName.Add("PageStamp_Vertical_Enable")
            m_PackageDataName.Add("PageStamp_Vertical_Direction")
            m_PackageDataName.Add("PageStamp_Vertical_Value")
            m_PackageDataName.Add("PageStamp_Color")
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            ' From here to the end the names line up with the second line of arrPath, which begins
            ' with SendConfiguration.AddressInfo.WebDavMode.User.
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            m_PackageDataName.Add("PageUnit")
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
            m_PackageDataName.Add("PDF_A")
            m_PackageDataName.Add("LinearizedPdf")
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            m_PackageDataName.Add("WhitePaperRemoval")
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            m_PackageDataName.Add("OfficeOpenXml_OutputType")
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        End Sub

        ''' <summary>
        ''' Package出力ヘッダ取得処理
        ''' </summary>
        ''' <param name="isVLAN">[IN]VLAN設定がON:True 以外:false</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Collects the header as one tab-separated line.
            Dim res As New StringBuilder

            ' This optional first column labels the "NW2" value that GetPackageDataRecord writes
            ' with the same flag, so both calls need the same isVLAN to keep the columns aligned.
            If isVLAN Then
                res.Append("NetworkType" & vbTab)
            End If
            ' Every name but the last gets a trailing tab, and the last is appended alone below,
            ' so the line has no trailing tab. Example: names A, B and C with isVLAN give
            ' "NetworkType", tab, "A", tab, "B", tab, "C".
            For i As Integer = 0 To m_PackageDataName.Count - 2
                res.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ' The list is private and filled only by the shared constructor, so it is never empty
            ' and Count - 1 indexes a real element.
            res.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return res.ToString()
        End Function

        ''' <summary>
        ''' Package出力情報取得処理
        ''' </summary>
        ''' <param name="isVLAN">[IN]VLAN設定がON:True 以外:false</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            ' Collects the record as one tab-separated line that matches GetPackageHeader column
            ' for column.
            Dim res As New StringBuilder

            ' Dotted paths, one per header name in m_PackageDataName and in the same order, each
            ' starting at a property of this key, such as
            ' "SendConfiguration.AddressInfo.SendMode". The paths are plain strings, so renaming a
            ' property means updating its path here as well.
            Dim arrPath() As String = New String() {"KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", "ReferLicence.ReferGroupNo", "SendConfiguration.AddressInfo.EmailMode.ToInfo", "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", "SendConfiguration.AddressInfo.FtpServerMode.Folder", "SendConfiguration.AddressInfo.FtpServerMode.Address", "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IfaxMode.ToInfo", "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", "SendConfiguration.AddressInfo.AbbrNo", "SendConfiguration.AddressInfo.GroupAbbrNo", "SendConfiguration.AddressInfo.SmimeData", "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", "FaxConfiguration.FaxCommonMode.Check", "FaxConfiguration.NetworkFaxMode.Model", "FaxConfiguration.IfaxMode.Capability.IfaxCapability", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", "EnableScanSetting", "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", "JobCommonConfiguration.ImageAdjust.BackGroundDensity", "ScanConfiguration.DuplexMode", "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", "ScanConfiguration.OriginalSize.FeedDirection", "ScanConfiguration.SpecialOriginModeType", "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.DateStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", "FaxConfiguration.FaxSendMode.FCode", "FaxConfiguration.FaxSendMode.TxSUB", "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                                                    "SendConfiguration.AddressInfo.WebDavMode.User", "SendConfiguration.AddressInfo.WebDavMode.Password", "SendConfiguration.AddressInfo.WebDavMode.Folder", "SendConfiguration.AddressInfo.WebDavMode.Address", "SendConfiguration.AddressInfo.WebDavMode.PortNo", "SendConfiguration.AddressInfo.WebDavMode.Proxy", "SendConfiguration.AddressInfo.WebDavMode.Ssl", "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", "ScanConfiguration.PageUnit", "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", "ScanConfiguration.SearchablePdf.Enable", "ScanConfiguration.SearchablePdf.SelectLanguage", "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", "ScanConfiguration.OutlinePdf", "SendConfiguration.EmailInfo.AttachmentFileSetting", "ScanConfiguration.Pdf_A", "ScanConfiguration.LinearizedPdf", "ScanConfiguration.OfficeOpenXml.OcrEnable", "ScanConfiguration.OfficeOpenXml.SelectLanguage", "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", "ScanConfiguration.WhitePaperRemoval", "ScanConfiguration.FaxResolution.Type", "ScanConfiguration.ThinPaperOriginMode", "ScanConfiguration.DespeckleOriginMode", "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", "ScanConfiguration.OfficeOpenXml.OutputType", "ScanConfiguration.SignatureSetting.Signature", "ScanConfiguration.SignatureSetting.EncryptionLevel"}
            ' Written first so it sits under the "NetworkType" header column.
            If isVLAN Then
                'VLAN設定に応じてNetworkTypeを出力
                res.Append("NW2" & vbTab)
            End If

            Dim sName As String
            Dim i As Integer
            'Key-Value形式と置き換え
            For i = 0 To arrPath.Length - 1
                sName = arrPath(i)
                ' GetValueByPath, imported from CDataUtility, resolves each path against this
                ' instance, and its result becomes the column text.
                res.Append(GetValueByPath(Me, sName))

                ' A tab goes only between values, never after the last one.
                If i <> (arrPath.Length - 1) Then
                    res.Append(vbTab)
                End If
            Next

            Return res.ToString()
        End Function
#End Region


#Region "Packege S/MIME"
        ''' <summary>
        ''' Smime Package出力ヘッダ取得処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Column names for S/MIME certificate rows; the leading NetworkType column matches the
            ' "NW2" value that GetSmimePackageDataRecord writes with the same flag.
            If isVLAN Then
                'VLAN設定に応じてNetworkTypeを出力
                Return "NetworkType" & vbTab & "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Else
                ' Same four columns without the network type, in the order
                ' GetSmimePackageDataRecord writes them.
                Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            End If
        End Function

        ''' <summary>
        ''' Smime Package出力情報取得処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            ' Stays 0 when the address info holds no certificate data.
            Dim certSize As Integer = 0
            ' The certificate data is held as a hex string, two characters per byte.
            Dim smimeData As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' The "/" operator divides in floating point and Convert.ToInt32 rounds half to even.
            ' A 256-character string gives 128, and a 7-character string gives 3.5, which rounds
            ' to 4.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                'MimeData(16進数：2文字)を2で除算するとデータサイズになる。
                certSize = Convert.ToInt32(smimeData.Length / 2)
            End If

            ' Columns are the network type when requested, the fixed address type "ProgramKey",
            ' the key number as address number, the byte count, and the hex string passed through
            ' ConvertHexDataToMimeData. The data is passed to that call even when it is Nothing.
            If isVLAN Then
                'VLAN設定に応じてNetworkTypeを出力
                Return "NW2" & vbTab & "ProgramKey" & vbTab & Me.KeyNo & vbTab & CStr(certSize) & vbTab & ConvertHexDataToMimeData(smimeData)
            Else
                ' Same record without the leading network-type column, matching the header built
                ' without isVLAN.
                Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & CStr(certSize) & vbTab & ConvertHexDataToMimeData(smimeData)
            End If
        End Function
#End Region

#Region "Field"
        ''' <summary>
        ''' Raw key number string; DispKeyNo pads it only when it is numeric.
        ''' </summary>
        Private myKeyNo As String                        'プログラムキー番号
        Private myName As String                         'プログラムキー名
        ''' <summary>
        ''' Held as a string; SetDefault and the Boolean setter store "True" or "False", and the
        ''' Boolean getter parses it back with CBool.
        ''' </summary>
        Private myEnableScanSetting As String            'スキャン設定(True:編集可 False:編集不可)
        ''' <summary>
        ''' Same storage rules as myEnableScanSetting, read through IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String   '通信設定(True:編集可 False:編集不可)

        ''' <summary>
        ''' Created once in the constructor and reset in place by SetDefault; replaced only through
        ''' its property setter, which is also how Copy fills a new instance.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration 'ジョブ共通設定
        Private myScanConfiguration As CScanConfiguration 'スキャン設定
        Private myPrintConfiguration As CPrintConfiguration 'プリント設定
        Private mySendConfiguration As CSendConfiguration '送信設定
        Private myFaxConfiguration As CFaxConfiguration 'FAX設定
        ''' <summary>
        ''' Starts as NotRegistered and is classified by IsEntry, IsEdited and IsError.
        ''' </summary>
        Private myEditFlag As EEditFlag
        ''' <summary>
        ''' Created in the constructor after SetDefault and left alone by later SetDefault calls.
        ''' </summary>
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when set through IsEnableReferAuthority,
        ''' though the ReferAuthority property stores any string it is given.
        ''' </summary>
        Private myReferAuthority As String
#End Region

    End Class

End Namespace
