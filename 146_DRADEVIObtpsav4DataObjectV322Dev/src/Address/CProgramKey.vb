' Holds one program key's settings, serializable as an XML element named ProgramKey: the key
' number, name, string enable flags and refer authority, plus nested job, scan, print, send, fax
' and refer-licence configuration objects. The constructor builds the nested objects and then runs
' SetDefault, and Copy and Equals walk the same members one after another. The edit flag alone
' drives the IsEntry, IsEdited, IsError and IsExist checks, while the WhatIs functions map strings
' held in the send and fax configuration onto the shared enums. A shared constructor fills an
' ordered column-name list that GetPackageHeader joins with tabs; GetPackageDataRecord emits
' values in that same column order from a parallel list of property paths. Certificate data is
' written separately as a smime.dat record.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports System.Text

#End Region

Namespace Address

    ''' <summary>
    ''' ProgramKeyに情報をまとめるクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey

#Region "Member"

        ''' <summary>
        ''' Key number kept as the raw string; DispKeyNo formats it for display only when it is
        ''' numeric.
        ''' </summary>
        Dim myKeyNo As String                                                               'Ver0.2
        Dim myName As String
        ''' <summary>
        ''' Holds either REFERAUTHORITY_ON or REFERAUTHORITY_OFF when set through
        ''' IsEnableReferAuthority; the constructor starts it at On.
        ''' </summary>
        Dim myReferAuthority As String
        ''' <summary>
        ''' Both enable flags are strings so that XML serialization writes them as text;
        ''' IsEnableScanSetting and IsEnableCommunicationSetting read and write them through CBool
        ''' and CStr.
        ''' </summary>
        Dim myEnableScanSetting As String
        Dim myEnableCommunicationSetting As String
        ''' <summary>
        ''' The five configuration objects are created in the constructor and reset by SetDefault;
        ''' Copy, Equals and the WhatIs functions dereference them without checks, so each must stay
        ''' non-Nothing.
        ''' </summary>
        Dim myJobCommonConfiguration As CJobCommonConfiguration
        Dim myScanConfiguration As CScanConfiguration
        Dim myPrintConfiguration As CPrintConfiguration
        Dim mySendConfiguration As CSendConfiguration
        Dim myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state that IsEntry, IsEdited and IsError classify; Equals does not compare it.
        ''' </summary>
        Dim myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>
        ''' Created after SetDefault runs in the constructor, so SetDefault never touches it.
        ''' </summary>
        Dim myReferLicence As CReferLicence

#End Region

#Region "Const"

        '固定値
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' Exact strings stored in myReferAuthority; IsEnableReferAuthority treats only the On
        ''' value as True.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"
        Public Const REFERAUTHORITY_OFF As String = "Off"

#End Region

#Region "Property"

        ''' <summary>
        ''' Serialized as-is; a value such as "7" is shown as "007" through DispKeyNo.
        ''' </summary>
        Public Property KeyNo() As String                                                   'Ver0.2
            Get
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                myReferAuthority = Value
            End Set
        End Property

        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                myEnableScanSetting = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing a configuration object through its setter replaces the reference that Copy,
        ''' Equals and SetDefault work on; assigning Nothing makes those methods throw.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                myJobCommonConfiguration = Value
            End Set
        End Property

        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                myScanConfiguration = Value
            End Set
        End Property

        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                myPrintConfiguration = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Not part of Equals, so two keys that differ only in edit state compare as equal.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Replaced by its Copy result when the key is copied, and compared by Equals, but left
        ''' alone by SetDefault.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Defaultコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Strings start empty so that Equals can call Equals and ToLower on them without a
            ' null check; SetDefault below then overwrites the two enable flags with "False".
            myKeyNo = ""                                 'Ver0.2
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""

            ' メンバクラス定義（IDは含めない）
            myJobCommonConfiguration = New CJobCommonConfiguration
            ' The configuration objects must exist before SetDefault is called, because SetDefault
            ' calls SetDefault on each of them.
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration

            ' NotRegistered makes IsEntry, IsEdited, IsError and IsExist all return False for a
            ' freshly built key.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

            ' デフォルト値をセット
            SetDefault(False)

            ' ReferLicence
            myReferLicence = New CReferLicence()

            ' ReferAuthority
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Copy メソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey

            ' インスタンス作成
            Dim myProgramKey As New CProgramKey
            ' The new instance runs the full constructor first, and every member is then
            ' overwritten. Nested configurations take the result of each one's own Copy rather
            ' than this key's references, so later edits to those objects do not reach back into
            ' this key.
            With myProgramKey
                ' メンバハンドルを追加
                .KeyNo = KeyNo                                 'Ver0.2
                .Name = Name
                ' The edit flag is carried over here even though Equals ignores it, so a copy
                ' keeps the original's registration state.
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                .JobCommonConfiguration = JobCommonConfiguration.Copy
                .ScanConfiguration = ScanConfiguration.Copy
                .PrintConfiguration = PrintConfiguration.Copy
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .ReferAuthority = ReferAuthority
            End With
            Return myProgramKey

        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' Checks members in order and returns False at the first mismatch. Passing Nothing
            ' throws at the first dereference of objInfo instead of returning False.
            With objInfo

                ' 比較：KeyNo
                If KeyNo.Equals(.KeyNo) = False Then                             'Ver0.2
                    Return False
                End If

                ' 比較：Name
                If Name.Equals(.Name) = False Then
                    Return False
                End If

                ' 比較：EnableScanSetting
                If EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
                    Return False
                End If
                ' 比較：EnableCommunicationSetting
                If EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
                    Return False
                End If

                ' 比較：JobCommonConfiguration
                If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
                    Return False
                End If

                ' 比較：ScanConfiguration
                If ScanConfiguration.Equals(.ScanConfiguration) = False Then
                    Return False
                End If

                ' 比較：PrintConfiguration
                If PrintConfiguration.Equals(.PrintConfiguration) = False Then
                    Return False
                End If

                ' 比較：SendConfiguration
                If SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If

                ' 比較：FaxConfiguration
                If FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If

                ' ReferLicence
                If ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If

                ' ReferAuthority
                If ReferAuthority.Equals(.ReferAuthority) = False Then
                    Return False
                End If

            End With

            ' 全ての項目で一致
            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定
        ''' </summary>
        ''' <param name="_DoInit">No, EditFlagをデフォルト値で初期化する場合true</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault(ByVal _DoInit As Boolean)

            ' With _DoInit False, as the constructor passes it, the key number and edit flag are
            ' kept, so a caller can clear a registered key's settings without losing its identity
            ' or state.
            If _DoInit Then
                myKeyNo = ""                                 'Ver0.2
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If

            ' メンバハンドルを追加
            myName = ""
            ' A Boolean assigned to a String field is stored as its text, so both flags become
            ' "False" and the CBool-based properties read False afterwards.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False

            ' デフォルト
            myJobCommonConfiguration.SetDefault()
            ' Print configuration and refer licence are not reset by this method; only these four
            ' nested objects and the name and flags are.
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()

        End Sub

#End Region

#Region "Function"

        ''' <summary>
        ''' Example: "7" gives "007" and "12" gives "012". "1234" stays "1234" because PadLeft never
        ''' truncates. A non-numeric value, including the empty default, gives "".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            '表示用ProgramKeyを返す
            Get
                If IsNumeric(myKeyNo) Then                                 'Ver0.2
                    Return myKeyNo.PadLeft(3, "0"c)                                 'Ver0.2
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' CBool needs the stored text to be a Boolean or numeric string; "True" or "False" from
        ''' SetDefault or the setter works, while the empty string the constructor briefly assigns
        ''' would raise InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True", which Equals matches against "true"
                ' case-insensitively.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same string-to-Boolean rule as IsEnableCommunicationSetting applies to the scan
                ' flag.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' このオブジェクトが設定されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEntry() As Boolean

            ' Registered counts as an entry but not as edited, and Deleted counts as edited but
            ' not as an entry; Modified and Appended count as both.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' このオブジェクトが編集済みかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean

            ' Deleted is included so that a removed key is still picked up as a pending change.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' このオブジェクトにエラーがあるかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean

            ' Both error flags count, including the duplicate variant; these keys are neither
            ' entries nor edited.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' このオブジェクトが存在するかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsExist() As Boolean

            ' Or evaluates both sides; the result is True for Modified, Appended, Registered,
            ' OnError and OnErrorDuplicate, and False for NotRegistered and Deleted.
            Return IsEntry() Or IsError()

        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Any stored value other than the On constant, including Off, the empty string or
                ' other text, reads as False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two constants, so round-tripping through this property
                ' normalizes whatever string was stored before.
                If Value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' このオブジェクトのプロトコル情報を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' Matches the stored send mode string exactly. The empty string maps to NotRegistered,
            ' which is separate from the explicit "None". Any other string leaves the Select
            ' without a Return, so the function yields the enum's zero value.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return Common.CEnumDefine.SendModeType.None
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"
                    Return Common.CEnumDefine.SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' このオブジェクトのグループタイプを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognized; every other value, empty included, maps to
            ' DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' このオブジェクトがScanグループなら真
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsSendGroupScan() As Boolean
            ' Built on WhatIsMySendGroup, so a DoNotCare key is neither a Scan nor a Fax group.
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' このオブジェクトがFaxグループなら真
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' このオブジェクトのネットワークFAXモデルを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" are mapped; any other model string leaves the Select
            ' without a Return and yields the enum's zero value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#End Region

#Region "PackageData"

        ''' <summary>
        ''' Ordered column names for the NProgramKey.dat header; shared by all instances and filled
        ''' once by the shared constructor.
        ''' </summary>
        Shared m_PackageDataName As New System.Collections.Specialized.StringCollection()

        ''' <summary>
        ''' Runs once, before the first instance or shared member of the class is used, so
        ''' GetPackageHeader always sees the list filled. The position of each name must match the
        ''' position of its path in GetPackageDataRecord, so a new column has to be added to both
        ''' lists at the same index.
        ''' </summary>
        Shared Sub New()
            ' ヘッダ作成用文字列コレクション作成
#Region "NProgramKey.dat"
            '        21_5.0 TFS Bug# 3437  SendConfiguration.AddressInfo.CertificationData is a special case and is not included Here
            m_PackageDataName.Add("ProgramKeyNo")
            ' Each following name lines up with the entry at the same index in _pathArray; for
            ' example, the SendGroup header sits above the value read from
            ' SendConfiguration.SendGroup.
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")                                               'Feature22 Ver3.5 No1.ProgramKeyのReferLicense情報の保持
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
            ' This column name contains a space, and it is written into the header exactly as
            ' given.
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            '                3.2.2.2    Adding parameters to ‘SMIME Encrypted’ as a new 'List Parameter'
            m_PackageDataName.Add("SmimeData")    '6.0 Task# 15845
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
            ' From here the header switches from send and fax addressing columns to the enable
            ' flags and the job and scan settings, matching the same switch in _pathArray.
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
            ' Notification and e-mail info columns come after the stamp columns, in the same order
            ' as their paths.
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
            ' The WebDav columns are last in both lists, so the WebDav values are the final fields
            ' of each record.
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
#End Region
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダー出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Appends every name but the last with a trailing tab, then the last one alone, so no
            ' tab ends the line; for names A, B, C the result is "A", tab, "B", tab, "C". The list
            ' must hold at least one name, because the final index is Count - 1.
            Dim myHeader As New StringBuilder
            For count As Integer = 0 To m_PackageDataName.Count - 2
                myHeader.Append(m_PackageDataName(count) + vbTab)
            Next
            myHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return myHeader.ToString
        End Function

        ''' <summary>parameter.logの1レコード作成</summary>
        Public Function GetPackageDataRecord() As String

            ' Each path is a dotted property chain starting from this object; its index fixes
            ' which header column the value falls under.
            Dim _data As New StringBuilder()
            Dim _path As String
            Dim _pathArray() As String =
                New String() {
                                    "KeyNo",                            ' KeyNo
                                    "Name",                          ' Name
                                    "SendConfiguration.SendGroup",
                                    "SendConfiguration.AddressInfo.SendMode",
                                    "ReferLicence.UseReferLicence",                                               'Feature22 Ver3.5 No1.ProgramKeyのReferLicense情報の保持
                                    "ReferLicence.ReferPossibleLevel",
                                    "ReferLicence.ReferGroupNo",
                                    "SendConfiguration.AddressInfo.EmailMode.ToInfo",
                                    "SendConfiguration.AddressInfo.FtpServerMode.User",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Password",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Folder",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Address",
                                    "SendConfiguration.AddressInfo.FtpServerMode.PortNo",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Proxy",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Anonymous",
                                    "SendConfiguration.AddressInfo.FtpServerMode.Passive",
                                    "SendConfiguration.AddressInfo.SmbMode.Host",
                                    "SendConfiguration.AddressInfo.SmbMode.User",
                                    "SendConfiguration.AddressInfo.SmbMode.Password",
                                    "SendConfiguration.AddressInfo.SmbMode.Folder",
                                    "SendConfiguration.AddressInfo.BoxMode.Name",
                                    "SendConfiguration.AddressInfo.BoxMode.BoxID",
                                    "SendConfiguration.AddressInfo.FaxMode.PhoneNumber",
                                    "SendConfiguration.AddressInfo.IfaxMode.ToInfo",
                                    "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber",
                                    "SendConfiguration.AddressInfo.IPAddressFaxMode.Host",
                                    "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo",
                                    "SendConfiguration.AddressInfo.AbbrNo",
                                    "SendConfiguration.AddressInfo.GroupAbbrNo",
                                    "SendConfiguration.AddressInfo.SmimeData",           '6.0 Task# 15845
                                    "FaxConfiguration.FaxCommonMode.FaxCapability",
                                    "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo",
                                    "FaxConfiguration.FaxCommonMode.CommLine.CommLine",
                                    "FaxConfiguration.FaxCommonMode.Overseas",
                                    "FaxConfiguration.FaxCommonMode.Ecm",
                                    "FaxConfiguration.FaxCommonMode.V34Modem",
                                    "FaxConfiguration.FaxCommonMode.Check",
                                    "FaxConfiguration.NetworkFaxMode.Model",
                                    "FaxConfiguration.IfaxMode.Capability.IfaxCapability",
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100",
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200",
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400",
                                    "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600",
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1",
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2",
                                    "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3",
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mh",
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mr",
                                    "FaxConfiguration.IfaxMode.Capability.Compression.Mmr",
                                    "EnableScanSetting",
                                    "EnableCommunicationSetting",
                                    "JobCommonConfiguration.JobInfo.JobName",
                                    "JobCommonConfiguration.ColorInfo.AutoInfo",
                                    "JobCommonConfiguration.ColorInfo.Mode",
                                    "JobCommonConfiguration.ImageAdjust.AutoExpo",
                                    "JobCommonConfiguration.ImageAdjust.Brightness",
                                    "JobCommonConfiguration.ImageAdjust.Density",
                                    "JobCommonConfiguration.ImageAdjust.MonochromeDensity",
                                    "JobCommonConfiguration.ImageAdjust.BackGroundDensity",
                                    "ScanConfiguration.DuplexMode",
                                    "ScanConfiguration.CoverAndDuplex",
                                    "ScanConfiguration.DividedReading",
                                    "ScanConfiguration.Thick",
                                    "ScanConfiguration.NoImageAreaErase",
                                    "ScanConfiguration.FullRangeImage",
                                    "ScanConfiguration.DoneStamp",
                                    "ScanConfiguration.OriginalOrientation.Direction",
                                    "ScanConfiguration.OriginalImage.Type",
                                    "ScanConfiguration.OriginalSize.AutoInfo",
                                    "ScanConfiguration.OriginalSize.SizeCode",
                                    "ScanConfiguration.OriginalSize.Dimension.X",
                                    "ScanConfiguration.OriginalSize.Dimension.Y",
                                    "ScanConfiguration.OriginalSize.FeedDirection",
                                    "ScanConfiguration.SpecialOriginModeType",
                                    "ScanConfiguration.Resolution.Type",
                                    "ScanConfiguration.FileFormat",
                                    "ScanConfiguration.PdfMergeType",
                                    "ScanConfiguration.OutputPageMode",
                                    "ScanConfiguration.Zoom.AutoInfo",
                                    "ScanConfiguration.Zoom.XYZoom.X",
                                    "ScanConfiguration.Zoom.XYZoom.Y",
                                    "ScanConfiguration.OriginalErase.FrameErase",
                                    "ScanConfiguration.OriginalErase.Center",
                                    "ScanConfiguration.OriginalErase.Top",
                                    "ScanConfiguration.OriginalErase.Bottom",
                                    "ScanConfiguration.OriginalErase.Right",
                                    "ScanConfiguration.OriginalErase.Left",
                                    "ScanConfiguration.Bind.AutoInfo",
                                    "ScanConfiguration.Bind.Direction",
                                    "ScanConfiguration.BookCopy.Enable",
                                    "ScanConfiguration.BookCopy.BookCopyType",
                                    "ScanConfiguration.BookCopy.Bind",
                                    "PrintConfiguration.TextPrintInfo.Stamp.Enable",
                                    "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage",
                                    "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect",
                                    "PrintConfiguration.TextPrintInfo.Stamp.Type",
                                    "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID",
                                    "PrintConfiguration.TextPrintInfo.Stamp.Position",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction",
                                    "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value",
                                    "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize",
                                    "PrintConfiguration.TextPrintInfo.Stamp.Color",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.Enable",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.DateType",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.TimeType",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.Position",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value",
                                    "PrintConfiguration.TextPrintInfo.DateStamp.Color",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.Enable",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.Type",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.StartPage",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.Position",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.Color",
                                    "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint",
                                    "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable",
                                    "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID",
                                    "SendConfiguration.NotificationMode.Notification",
                                    "SendConfiguration.NotificationMode.EmailMode.To",
                                    "SendConfiguration.EmailInfo.SubjectNo",
                                    "SendConfiguration.EmailInfo.ContentsNo",
                                    "FaxConfiguration.FaxSendMode.FCode",
                                    "FaxConfiguration.FaxSendMode.TxSUB",
                                    "FaxConfiguration.FaxSendMode.PasswordSend",
                                    "FaxConfiguration.FaxSendMode.TxPWD",
                                    "FaxConfiguration.FaxSendMode.Timer.Enable",
                                    "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour",
                                    "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute",
                                    "SendConfiguration.AddressInfo.WebDavMode.User",
                                    "SendConfiguration.AddressInfo.WebDavMode.Password",
                                    "SendConfiguration.AddressInfo.WebDavMode.Folder",
                                    "SendConfiguration.AddressInfo.WebDavMode.Address",
                                    "SendConfiguration.AddressInfo.WebDavMode.PortNo",
                                    "SendConfiguration.AddressInfo.WebDavMode.Proxy",
                                    "SendConfiguration.AddressInfo.WebDavMode.Ssl"
                                }


            ' Each path's value is resolved by CDataUtility.GetValueByPath against this instance
            ' and appended in list order, so a reordered or misspelled path moves or breaks a
            ' column in every record.
            For i As Integer = 0 To _pathArray.Length - 1                                '6.0 Task# 15845
                _path = _pathArray(i)
                _data.Append(CDataUtility.GetValueByPath(Me, _path))

                ' A tab is placed only between fields, matching the header layout with no trailing
                ' separator.
                If i <> _pathArray.Length - 1 Then
                    _data.Append(vbTab)
                End If
            Next

            Return _data.ToString

        End Function

#End Region

#Region "MimeSave"

        '6.0 Task# 15845

        ''' <summary>パッケージデータのヘッダー出力: smime.dat</summary>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated columns, in the same order as GetSmimePackageDataRecord writes
            ' them.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>smime.datの1レコード作成</summary>
        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when there is no certificate data, so the size column reads 0.
            Dim n As Integer = 0
            Dim dataStr As String = Me.SendConfiguration.AddressInfo.CertificationData

            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The data is a hex string with two characters per byte, so halving the length
                ' gives the byte count; 10 characters give 5. CInt rounds a half to the nearest
                ' even number, so 7 characters give 4 and 9 give 4.
                n = CInt(dataStr.Length / 2)    'データの量を表わすためのサイズ
            End If
            '21_5.0 TFS Bug# 3437
            Return "ProgramKey" & vbTab & KeyNo & vbTab & CStr(n) & vbTab & CDataUtility.ConvertHexDataToMimeData(dataStr)

        End Function

#End Region

    End Class

End Namespace
