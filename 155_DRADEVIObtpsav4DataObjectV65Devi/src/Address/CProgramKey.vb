' Holds one program key: a numbered, named preset that bundles job-common, scan, print, send and
' fax configuration objects with a use-restriction (licence) object, an On/Off restriction string
' and an edit-state flag. The constructor builds every sub-configuration before calling
' SetDefault, which resets them in place, and the XML-serialised string properties are mirrored by
' XmlIgnore Boolean wrappers for code that needs typed values. Copy and Equals walk the same set
' of members, and the edit flag drives the IsEntry, IsEdited, IsError and IsExist state tests. A
' shared constructor fixes an ordered list of column names, and GetPackageDataRecord emits values
' in that same order as one tab-separated record, so the header and data lists must stay aligned
' position by position. A separate four-column S/MIME record carries the key number and the
' certificate data held as a hex string.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address

  ''' <summary>
  ''' プログラムキー
  ''' </summary>
  ''' <remarks></remarks>
  <XmlType(TypeName:="ProgramKey")> _
  Public Class CProgramKey

#Region " 定数・列挙 "
    ''' <summary>
    ''' キー番号のバイト数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LENGTH_NUMBER As Integer = 3
    ''' <summary>
    ''' 使用制限：On
    ''' </summary>
    ''' <remarks></remarks>
    Public Const REFERAUTHORITY_ON As String = "On"
    ''' <summary>
    ''' 使用制限：Off
    ''' </summary>
    ''' <remarks></remarks>
    Public Const REFERAUTHORITY_OFF As String = "Off"
#End Region

#Region " メンバー変数 "
    ''' <summary>
    ''' Raw key number as stored and serialised; it is not validated here, and DispKeyNo zero-pads
    ''' it only when it is numeric.
    ''' </summary>
    Private myKeyNo As String
    ''' <summary>
    ''' Display name; SetDefault clears it to an empty string whichever way it is called.
    ''' </summary>
    Private myName As String
    ''' <summary>
    ''' Key-level restriction string; the constructor sets REFERAUTHORITY_ON, and
    ''' IsEnableReferAuthority only ever writes REFERAUTHORITY_ON or REFERAUTHORITY_OFF, though the
    ''' ReferAuthority setter accepts any string.
    ''' </summary>
    Private myReferAuthority As String
    ''' <summary>
    ''' Boolean kept as text so it serialises as a string; after construction it holds "False"
    ''' because SetDefault assigns a Boolean to it, and IsEnableScanSetting converts it back with
    ''' CBool.
    ''' </summary>
    Private myEnableScanSetting As String
    ''' <summary>
    ''' Same text-held Boolean pattern as myEnableScanSetting, read and written through
    ''' IsEnableCommunicationSetting.
    ''' </summary>
    Private myEnableCommunicationSetting As String
    ''' <summary>
    ''' Sub-configurations are created in the constructor before SetDefault runs, because SetDefault
    ''' calls SetDefault on each of them and would fail on Nothing.
    ''' </summary>
    Private myJobCommonConfiguration As CJobCommonConfiguration
    Private myScanConfiguration As CScanConfiguration
    Private myPrintConfiguration As CPrintConfiguration
    Private mySendConfiguration As CSendConfiguration
    Private myFaxConfiguration As CFaxConfiguration
    ''' <summary>
    ''' Edit state that IsEntry, IsEdited, IsError and IsExist classify; Copy carries it over but
    ''' Equals ignores it.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag
    ''' <summary>
    ''' Use-restriction object; SetDefault never touches it, so it keeps its values across a reset.
    ''' </summary>
    Private myReferLicence As CReferLicence
#End Region

#Region " プロパティ "
    ''' <summary>
    ''' キー番号のプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property KeyNo() As String
      Get
        ' Returns the raw text; use DispKeyNo for the zero-padded form shown to users.
        Return myKeyNo
      End Get
      Set(ByVal Value As String)
        ' No format check is made, so non-numeric text is accepted and later gives an empty
        ' DispKeyNo.
        myKeyNo = Value
      End Set
    End Property

    ''' <summary>
    ''' 名称
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
      Get
        Return myName
      End Get
      Set(ByVal value As String)
        ' Equals compares the name case-sensitively, so "Key" and "key" make two program keys
        ' unequal.
        myName = value
      End Set
    End Property

    ''' <summary>
    ''' 使用制限のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferAuthority() As String
      Get
        ' Returns whatever string was stored; only an exact "On" counts as enabled in
        ' IsEnableReferAuthority.
        Return myReferAuthority
      End Get
      Set(ByVal value As String)
        ' Stores the value unchanged; any string other than REFERAUTHORITY_ON, including "on" or
        ' "", reads back as disabled through IsEnableReferAuthority.
        myReferAuthority = value
      End Set
    End Property

    ''' <summary>
    ''' 個別スキャン設定を有効にするか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableScanSetting() As String
      Get
        Return myEnableScanSetting
      End Get
      Set(ByVal value As String)
        ' Stores raw text; a value CBool cannot convert makes IsEnableScanSetting throw when read,
        ' so keep it to Boolean text.
        myEnableScanSetting = value
      End Set
    End Property

    ''' <summary>
    ''' 個別通信種別設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EnableCommunicationSetting() As String
      Get
        Return myEnableCommunicationSetting
      End Get
      Set(ByVal value As String)
        ' Same rule as EnableScanSetting: keep the text convertible by CBool, or
        ' IsEnableCommunicationSetting throws when read.
        myEnableCommunicationSetting = value
      End Set
    End Property

    ''' <summary>
    ''' ジョブ共通設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property JobCommonConfiguration() As CJobCommonConfiguration
      Get
        Return myJobCommonConfiguration
      End Get
      Set(ByVal value As CJobCommonConfiguration)
        ' Replaces the reference outright; Nothing here would break SetDefault, Copy and Equals,
        ' which all call into this object.
        myJobCommonConfiguration = value
      End Set
    End Property

    ''' <summary>
    ''' スキャン設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScanConfiguration() As CScanConfiguration
      Get
        Return myScanConfiguration
      End Get
      Set(ByVal value As CScanConfiguration)
        ' As with the other configuration setters, the object must not be set to Nothing because
        ' SetDefault, Copy and Equals dereference it.
        myScanConfiguration = value
      End Set
    End Property

    ''' <summary>
    ''' プリント設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintConfiguration() As CPrintConfiguration
      Get
        Return myPrintConfiguration
      End Get
      Set(ByVal value As CPrintConfiguration)
        ' Assigned by reference; Copy gives the duplicate its own object by calling
        ' PrintConfiguration.Copy rather than sharing this one.
        myPrintConfiguration = value
      End Set
    End Property

    ''' <summary>
    ''' センド設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SendConfiguration() As CSendConfiguration
      Get
        Return mySendConfiguration
      End Get
      Set(ByVal value As CSendConfiguration)
        ' WhatIsMySendMode and WhatIsMySendGroup read this object, so replacing it changes how the
        ' key is classified.
        mySendConfiguration = value
      End Set
    End Property

    ''' <summary>
    ''' ファクス設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FaxConfiguration() As CFaxConfiguration
      Get
        Return myFaxConfiguration
      End Get
      Set(ByVal value As CFaxConfiguration)
        ' WhatIsMyTargetModel reads NetworkFaxMode from this object.
        myFaxConfiguration = value
      End Set
    End Property

    ''' <summary>
    ''' 編集状態を示すフラグのプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property EditFlag() As CEnumDefine.EEditFlag
      Get
        Return myEditFlag
      End Get
      Set(ByVal Value As CEnumDefine.EEditFlag)
        ' Changing the flag changes the results of IsEntry, IsEdited, IsError and IsExist
        ' immediately, since they read it on each call.
        myEditFlag = Value
      End Set
    End Property

    ''' <summary>
    ''' 使用制限のプロパティ
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ReferLicence() As CReferLicence
      Get
        Return myReferLicence
      End Get
      Set(ByVal Value As CReferLicence)
        ' Restriction object copied by Copy and compared by Equals, but left alone by SetDefault.
        myReferLicence = Value
      End Set
    End Property

#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

      '初期化
      myKeyNo = ""
      myName = ""
      ' These two empty strings are overwritten at once by SetDefault(False), which stores the
      ' Boolean False, so a new instance reads "False" here, not "".
      myEnableScanSetting = ""
      myEnableCommunicationSetting = ""
      ' All five sub-configurations must exist before the SetDefault call that follows, because it
      ' calls SetDefault on each of them.
      myJobCommonConfiguration = New CJobCommonConfiguration()
      myScanConfiguration = New CScanConfiguration()
      myPrintConfiguration = New CPrintConfiguration()
      mySendConfiguration = New CSendConfiguration()
      myFaxConfiguration = New CFaxConfiguration()
      ' Set here because SetDefault(False), called next, keeps KeyNo and EditFlag and only resets
      ' the name, the two enable flags and the sub-configurations; ReferLicence and ReferAuthority
      ' are set after it, since SetDefault does not touch them.
      myEditFlag = CEnumDefine.EEditFlag.NotRegistered
      'デフォルトセット
      SetDefault(False)
      '初期化
      myReferLicence = New CReferLicence()
      '初期化
      myReferAuthority = REFERAUTHORITY_ON

    End Sub
#End Region

#Region " 独自メソッド "

    ''' <summary>
    ''' プログラムキーを複製する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CProgramKey

      ' The constructor fills in defaults first; the With block then overwrites every member, so
      ' no default survives into the copy.
      Dim newObj As New CProgramKey()

      With newObj
        .KeyNo = KeyNo
        .Name = Name
        ' EditFlag is carried over even though Equals does not compare it, so a copy keeps the
        ' source's registration state.
        .EditFlag = EditFlag
        .EnableScanSetting = EnableScanSetting
        .EnableCommunicationSetting = EnableCommunicationSetting
        ' Each sub-configuration is replaced with what its own Copy returns instead of the
        ' source's reference, so the two program keys do not share these objects through this
        ' assignment.
        .JobCommonConfiguration = JobCommonConfiguration.Copy()
        .ScanConfiguration = ScanConfiguration.Copy()
        .PrintConfiguration = PrintConfiguration.Copy()
        .SendConfiguration = SendConfiguration.Copy()
        .FaxConfiguration = FaxConfiguration.Copy()
        .ReferLicence = ReferLicence.Copy()
        ' ReferAuthority is a String, so plain assignment is enough here.
        .ReferAuthority = ReferAuthority

      End With
      Return newObj

    End Function

    ''' <summary>
    ''' プログラムキーオブジェクトの内容比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較するプログラムキーオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

      ' objInfo must not be Nothing, because every check dereferences it. This overload takes a
      ' CProgramKey, so a call with an Object-typed argument binds to the inherited Object.Equals
      ' instead. Members are checked in a fixed order and the first mismatch returns False.
      With objInfo
        'キー番号
        If KeyNo.Equals(.KeyNo) = False Then
          Return False
        End If
        '名称
        If Name.Equals(.Name) = False Then
          Return False
        End If
        '個別スキャン設定を有効にするか
        If EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) = False Then
          Return False
        End If
        '個別通信種別設定
        If EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) = False Then
          Return False
        End If
        'ジョブ共通設定
        If JobCommonConfiguration.Equals(.JobCommonConfiguration) = False Then
          Return False
        End If
        'スキャン設定
        If ScanConfiguration.Equals(.ScanConfiguration) = False Then
          Return False
        End If
        'プリント設定
        If PrintConfiguration.Equals(.PrintConfiguration) = False Then
          Return False
        End If
        'センド設定
        If SendConfiguration.Equals(.SendConfiguration) = False Then
          Return False
        End If
        'ファクス設定
        If FaxConfiguration.Equals(.FaxConfiguration) = False Then
          Return False
        End If
        '使用制限
        If ReferLicence.Equals(.ReferLicence) = False Then
          Return False
        End If
        'ProgramKey単位使用制限
        If ReferAuthority.Equals(.ReferAuthority) = False Then
          Return False
        End If
      End With
      ' Reached only when every compared member matched; EditFlag is not compared, so keys that
      ' differ only in edit state are equal.
      Return True

    End Function

    ''' <summary>
    ''' デフォルトセットを行う
    ''' </summary>
    ''' <param name="_DoInit">初期化フラグ</param>
    ''' <remarks></remarks>
    Public Sub SetDefault(ByVal _DoInit As Boolean)

      ' With _DoInit True, the key number and edit state are also cleared, turning the object back
      ' into an unregistered blank; with False, as the constructor calls it, identity and edit
      ' state are kept and only the content is reset.
      If (_DoInit) Then
        '初期化
        myKeyNo = ""
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
      End If
      ' The name is cleared in both modes, so resetting content also blanks the display name.
      myName = ""
      ' Assigning the Boolean False to a String field stores "False", which is the text form the
      ' Is… wrapper properties and Equals expect.
      myEnableScanSetting = False
      myEnableCommunicationSetting = False
      ' Resets each sub-configuration in place rather than replacing it, so references held
      ' elsewhere stay valid; ReferLicence and ReferAuthority are not reset.
      myJobCommonConfiguration.SetDefault()
      myScanConfiguration.SetDefault()
      mySendConfiguration.SetDefault()
      myFaxConfiguration.SetDefault()
      myPrintConfiguration.SetDefault()
    End Sub

    ''' <summary>
    ''' 表示用キー番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public ReadOnly Property DispKeyNo() As String
      Get
        ' IsNumeric rejects "" and other non-numeric text, so an unset or invalid key shows as
        ' blank instead of raising an error.
        If (IsNumeric(myKeyNo)) Then
          ' PadLeft pads to LENGTH_NUMBER but never shortens: "7" gives "007", "12" gives "012",
          ' and "1234" stays "1234".
          Return myKeyNo.PadLeft(CProgramKey.LENGTH_NUMBER, CChar("0"))
        Else
          Return ""
        End If
      End Get
    End Property

    ''' <summary>
    ''' 個別通信種別設定のプロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableCommunicationSetting() As Boolean
      Get
        ' CBool accepts "True" or "False" in any casing and also numeric text, where "0" is False;
        ' an empty or other string throws InvalidCastException.
        Return CBool(myEnableCommunicationSetting)
      End Get
      Set(ByVal value As Boolean)
        ' CStr of a Boolean writes "True" or "False", keeping the field in a form the getter and
        ' Equals can read.
        myEnableCommunicationSetting = CStr(value)
      End Set
    End Property

    ''' <summary>
    ''' 個別スキャン設定を有効にするか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableScanSetting() As Boolean
      Get
        ' Same conversion as IsEnableCommunicationSetting; after construction the field holds
        ' "False", so this reads False rather than throwing.
        Return CBool(myEnableScanSetting)
      End Get
      Set(ByVal value As Boolean)
        ' Writes "True" or "False", which is the form Equals compares case-insensitively.
        myEnableScanSetting = CStr(value)
      End Set
    End Property

    ''' <summary>
    ''' この情報は登録対象かどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEntry() As Boolean
      ' Registered, Modified and Appended entries count as present in the stored set; Deleted,
      ' NotRegistered and the error states do not.
      Select Case myEditFlag
        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary>
    ''' この情報は編集されているかどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
      Select Case myEditFlag
        ' Deleted counts as edited but not as an entry, while Registered counts as an entry but
        ' not as edited, so a deletion still shows up as a pending change.
        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary>
    ''' この情報は、エラー中かどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
      Select Case myEditFlag
        ' Both error flavours are grouped, so callers need not tell a general error from a
        ' duplicate error to know the key is in error.
        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
          Return True
        Case Else
          Return False
      End Select
    End Function

    ''' <summary>
    ''' この情報は有効な要素かどうか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 編集状態が以下のいずれかである場合、Trueを返す。
    ''' * EditFlag.Modified
    ''' * EditFlag.Appended
    ''' * EditFlag.Registered
    ''' * EditFlag.OnError
    ''' * EditFlag.OnErrorDuplicate
    ''' </remarks>
    Public Function IsExist() As Boolean

      ' Union of IsEntry and IsError; Or evaluates both calls, which is harmless since both only
      ' read myEditFlag. Only NotRegistered and Deleted give False.
      Return IsEntry() Or IsError()

    End Function

    ''' <summary>
    ''' ProgramKey単位の使用制限可否（内部用）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableReferAuthority() As Boolean
      Get
        ' Only the exact REFERAUTHORITY_ON text yields True; "Off", "" or any other stored string
        ' yields False.
        If myReferAuthority = REFERAUTHORITY_ON Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        ' The setter normalises to the two constants, so values written through this property
        ' always read back consistently.
        If value Then
          myReferAuthority = REFERAUTHORITY_ON
        Else
          myReferAuthority = REFERAUTHORITY_OFF
        End If
      End Set
    End Property

    ''' <summary>
    ''' 自分の種別を得る
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMySendMode() As CEnumDefine.SendModeType

      ' Maps the send mode text stored in the send configuration's address information to the
      ' enum; an empty string means nothing registered and maps to NotRegistered. Text matching no
      ' case leaves the function returning the enum's zero value.
      Select Case mySendConfiguration.AddressInfo.SendMode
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
        ' "UniversalSend", "SipFax", "IPAddressFax" and "WebDav" each map to their own enum
        ' member, so adding a send mode needs a new case here as well as a new enum member.
        Case "UniversalSend" 'Add ver3.0
          Return CEnumDefine.SendModeType.UniversalSend
        Case "None"
          Return CEnumDefine.SendModeType.None
        Case ""
          Return CEnumDefine.SendModeType.NotRegistered
        Case "SipFax" 'Add ver3.1
          Return CEnumDefine.SendModeType.SipFax
        Case "IPAddressFax" 'Add ver3.2
          Return CEnumDefine.SendModeType.IPAddressFax
        Case "WebDav"
          Return CEnumDefine.SendModeType.WebDav
      End Select
    End Function

    ''' <summary>
    ''' 自分の送信グループを得る
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
      ' Only "Scan" and "Fax" are recognised; any other text, including "", falls to DoNotCare.
      Select Case mySendConfiguration.SendGroup
        Case "Scan"
          Return CEnumDefine.SendGroupType.Scan
        Case "Fax"
          Return CEnumDefine.SendGroupType.Fax
        Case Else
          Return CEnumDefine.SendGroupType.DoNotCare
      End Select
    End Function

    ''' <summary>
    ''' 送信グループをスキャンと判断する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSendGroupScan() As Boolean
      ' True only for the "Scan" send group; DoNotCare and Fax both give False.
      If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
        Return True
      Else
        Return False
      End If
    End Function

    ''' <summary>
    ''' 送信グループをファクスと判断する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSendGroupFax() As Boolean
      ' True only for the "Fax" send group; with both checks False the group is DoNotCare.
      If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
        Return True
      Else
        Return False
      End If
    End Function

    ''' <summary>
    ''' ファクス/ネットワークファクスのモデルタイプを得る
    ''' </summary>
    ''' <returns>モデルタイプ</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
      ' Only "Monochrome" and "Color" are mapped; any other model text leaves the function
      ' returning the enum's zero value.
      Select Case myFaxConfiguration.NetworkFaxMode.Model
        Case "Monochrome"
          Return CEnumDefine.TargetModelType.Monochrome
        Case "Color"
          Return CEnumDefine.TargetModelType.Color
      End Select
    End Function

#End Region

#Region " 共通データセッタ用定義 "

    ''' <summary>
    ''' データ定義名
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_PackageDataName As StringCollection

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Shared Sub New()
      '追加ver3.1
      m_PackageDataName = New StringCollection()
      ' Names are added in column order, and position n of this list labels position n of the path
      ' array in GetPackageDataRecord, so a new column must be added at the same position in both.
      m_PackageDataName.Add("ProgramKeyNo")
      m_PackageDataName.Add("Name")
      m_PackageDataName.Add("SendGroup")
      m_PackageDataName.Add("SendMode")
      m_PackageDataName.Add("UseReferLicence")
      m_PackageDataName.Add("ReferPossibleLevel")
      m_PackageDataName.Add("ReferGroupNo")
      'Add email address
      m_PackageDataName.Add("EMailTo")

      'Add FTP
      m_PackageDataName.Add("FTPUser")
      m_PackageDataName.Add("FTPPassword")
      m_PackageDataName.Add("FTPFolder")
      m_PackageDataName.Add("FTPAddress")
      m_PackageDataName.Add("FTPPortNo")
      m_PackageDataName.Add("FTPProxy")
      m_PackageDataName.Add("FTPAnonymous")
      m_PackageDataName.Add("FTPPassive")

      'Add SMB
      m_PackageDataName.Add("SMBHost")
      m_PackageDataName.Add("SMBUser")
      m_PackageDataName.Add("SMBPassword")
      m_PackageDataName.Add("SMBFolder")

      'Add Box Name,ID
      m_PackageDataName.Add("BoxName")
      m_PackageDataName.Add("BoxID")

      'Add Fax phone number
      m_PackageDataName.Add("FaxPhoneNumber")

      ' Header name for the internet fax destination, paired with the IfaxMode.ToInfo path at the
      ' same position.
      m_PackageDataName.Add("IfaxTo")


      '追加ver3.1
      m_PackageDataName.Add("SipFaxPhoneNumber")

      '追加ver3.2
      'IPAddressFax
      m_PackageDataName.Add("IPAddressFaxHost")
      ' This label is matched only by its position, pairing with the IPAddressFaxMode.PortNo path;
      ' the text itself is not used to find the value.
      m_PackageDataName.Add("IPAddressFax PortNo")

      m_PackageDataName.Add("AbbrNo")
      m_PackageDataName.Add("GroupAbbrNo")
      m_PackageDataName.Add("SmimeData")

      m_PackageDataName.Add("FaxCapability")

      'Add Fax common mode
      m_PackageDataName.Add("FaxCommLineAuto")
      m_PackageDataName.Add("FaxCommLineLine")
      m_PackageDataName.Add("FaxOverseas")
      m_PackageDataName.Add("FaxECM")
      m_PackageDataName.Add("FaxV34Modem")
      m_PackageDataName.Add("FaxCheck")

      ' Paired with the NetworkFaxMode.Model path, the same value WhatIsMyTargetModel reads.
      m_PackageDataName.Add("NetworkFaxModel")


      m_PackageDataName.Add("IfaxCapability")

      'Iファクス設定-機能-解像度機能
      m_PackageDataName.Add("Resol200_100")
      m_PackageDataName.Add("Resol200_200")
      m_PackageDataName.Add("Resol400_400")
      m_PackageDataName.Add("Resol600_600")

      m_PackageDataName.Add("FaxOriginalWidth1")
      m_PackageDataName.Add("FaxOriginalWidth2")
      m_PackageDataName.Add("FaxOriginalWidth3")

      'Iファクス設定-機能-圧縮機能
      m_PackageDataName.Add("Compression_Mh")
      m_PackageDataName.Add("Compression_Mr")
      m_PackageDataName.Add("Compression_Mmr")

      ' Paired with the text-held EnableScanSetting and EnableCommunicationSetting properties, so
      ' these columns carry "True"/"False" text.
      m_PackageDataName.Add("EnableScanSetting")
      m_PackageDataName.Add("EnableCommunicationSetting")

      'ジョブ設定
      m_PackageDataName.Add("JobName")

      'DataObjectVer1.9ShieldLink連携

      m_PackageDataName.Add("ColorInfoAuto")
      m_PackageDataName.Add("ColorInfoMode")

      m_PackageDataName.Add("AutoExpo")
      m_PackageDataName.Add("Brightness")
      m_PackageDataName.Add("Density")
      m_PackageDataName.Add("MonochromeDensity")
      m_PackageDataName.Add("BackGroundDensity")

      'DataObjectVer1.9追加分
      m_PackageDataName.Add("DuplexMode")
      m_PackageDataName.Add("CoverAndDuplex")
      m_PackageDataName.Add("DividedReading")
      m_PackageDataName.Add("Thick")
      m_PackageDataName.Add("NoImageAreaErase")
      m_PackageDataName.Add("FullRangeImage")
      m_PackageDataName.Add("DoneStamp")

      m_PackageDataName.Add("OriginalOrientation")

      m_PackageDataName.Add("OriginalImage")

      'DataObjectVer1.9ShieldLink連携

      'OriginalSize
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

      'Zoom
      m_PackageDataName.Add("Zoom_Auto")
      'XYZoomSetting
      m_PackageDataName.Add("Zoom_X")
      m_PackageDataName.Add("Zoom_Y")

      'OriginalErase
      '個数増加のため情報を分割

      '枠消し1
      m_PackageDataName.Add("OriginalErase_FrameErase")
      '両側 / センタ枠
      m_PackageDataName.Add("OriginalErase_Center")

      '枠消し2
      m_PackageDataName.Add("OriginalErase_Top")
      m_PackageDataName.Add("OriginalErase_Bottom")
      m_PackageDataName.Add("OriginalErase_Right")
      m_PackageDataName.Add("OriginalErase_Left")

      'Bind
      m_PackageDataName.Add("Bind_Auto")
      m_PackageDataName.Add("Bind_Direction")

      'BookCopy
      m_PackageDataName.Add("BookCopy_Enable")
      m_PackageDataName.Add("BookCopy_BookCopyType")
      m_PackageDataName.Add("BookCopy_Bind")

      'Stamp
      m_PackageDataName.Add("Stamp_Enable")
      m_PackageDataName.Add("Stamp_Only1stPage")
      m_PackageDataName.Add("Stamp_TypeSelect")
      m_PackageDataName.Add("Stamp_Type")
      m_PackageDataName.Add("Stamp_DownloadFileID")
      m_PackageDataName.Add("Stamp_Position")
      'Stamp PositionAdjust
      m_PackageDataName.Add("Stamp_Horizontal_Enable")
      m_PackageDataName.Add("Stamp_Horizontal_Direction")
      m_PackageDataName.Add("Stamp_Horizontal_Value")
      m_PackageDataName.Add("Stamp_Vertical_Enable")
      m_PackageDataName.Add("Stamp_Vertical_Direction")
      m_PackageDataName.Add("Stamp_Vertical_Value")
      m_PackageDataName.Add("Stamp_CharacterSize")
      m_PackageDataName.Add("Stamp_Color")


      'DateStamp
      m_PackageDataName.Add("DateStamp_Enable")
      m_PackageDataName.Add("DateStamp_Only1stPage")
      m_PackageDataName.Add("DateStamp_DateType")
      m_PackageDataName.Add("DateStamp_TimeType")
      m_PackageDataName.Add("DateStamp_CharacterPoint")
      m_PackageDataName.Add("DateStamp_Position")
      'DateStamp PositionAdjust
      m_PackageDataName.Add("DateStamp_Horizontal_Enable")
      m_PackageDataName.Add("DateStamp_Horizontal_Direction")
      m_PackageDataName.Add("DateStamp_Horizontal_Value")
      m_PackageDataName.Add("DateStamp_Vertical_Enable")
      m_PackageDataName.Add("DateStamp_Vertical_Direction")
      m_PackageDataName.Add("DateStamp_Vertical_Value")
      m_PackageDataName.Add("DateStamp_Color")

      'PageStamp
      m_PackageDataName.Add("PageStamp_Enable")
      m_PackageDataName.Add("PageStamp_Type")
      m_PackageDataName.Add("PageStamp_StartPage")
      m_PackageDataName.Add("PageStamp_StartChapter")
      m_PackageDataName.Add("PageStamp_Position")
      'PageStamp PositionAdjust
      m_PackageDataName.Add("PageStamp_Horizontal_Enable")
      m_PackageDataName.Add("PageStamp_Horizontal_Direction")
      m_PackageDataName.Add("PageStamp_Horizontal_Value")
      m_PackageDataName.Add("PageStamp_Vertical_Enable")
      m_PackageDataName.Add("PageStamp_Vertical_Direction")
      m_PackageDataName.Add("PageStamp_Vertical_Value")
      m_PackageDataName.Add("PageStamp_Color")

      m_PackageDataName.Add("PageStamp_CharacterPoint")

      'Header/Footer
      m_PackageDataName.Add("HeaderFooterStamp_Enable")
      m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")

      m_PackageDataName.Add("Notification")


      'Mail to
      m_PackageDataName.Add("EmailModeTo")

      m_PackageDataName.Add("EmailInfoSubjectNo")
      m_PackageDataName.Add("EmailInfoContentsNo")

      '追加ver3.0
      m_PackageDataName.Add("Fcode")
      m_PackageDataName.Add("TxSUB")
      m_PackageDataName.Add("PasswordSend")
      m_PackageDataName.Add("TxPWD")
      m_PackageDataName.Add("Timer_Enable")
      m_PackageDataName.Add("TimeAccessValue_Hour")
      m_PackageDataName.Add("TimeAccessValue_Minute")

      'Add WebDav
      m_PackageDataName.Add("WebDavUser")
      m_PackageDataName.Add("WebDavPassword")
      m_PackageDataName.Add("WebDavFolder")
      m_PackageDataName.Add("WebDavAddress")
      m_PackageDataName.Add("WebDavPortNo")
      m_PackageDataName.Add("WebDavProxy")
      m_PackageDataName.Add("WebDavSsl")

      'jpeg Color
      m_PackageDataName.Add("Compression_JpegColor")

      'jpeg Gray
      m_PackageDataName.Add("Compression_JpegGray")

      m_PackageDataName.Add("GroundAdjustmentMode")


      'Add PageUnit
      m_PackageDataName.Add("PageUnit")

      'stamp CharacterType
      m_PackageDataName.Add("DateStamp_CharacterType")
      m_PackageDataName.Add("PageStamp_CharacterType")

      'Add SearchablePdf, OutlinePdf
      m_PackageDataName.Add("SearchablePdf_Enable")
      m_PackageDataName.Add("SearchablePdf_SelectLanguage")
      m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
      m_PackageDataName.Add("OutlinePdf")

      'Add AttachmentFileSetting
      m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
      m_PackageDataName.Add("PDF_A")

      'Add LinearizedPdf
      m_PackageDataName.Add("LinearizedPdf")

      'Office Open Xml OCR 可能にする Office Open Xml 言語の設定 Office Open Xml 向きのOCR
      m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
      m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
      m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")

      'White Paper Removal
      m_PackageDataName.Add("WhitePaperRemoval")
      'Fax resolution
      m_PackageDataName.Add("FaxResolution")
      'Thin Paper Origin Mode
      m_PackageDataName.Add("ThinPaperOriginMode")
      'Despeckle Origin Mode
      m_PackageDataName.Add("DespeckleOriginMode")
      'Add SearchablePdf auto create file name feature
      m_PackageDataName.Add("SearchablePdfAutoFileName")
      'Add Office Open Xml type Feature
      m_PackageDataName.Add("OfficeOpenXml_ OutputType")

      'v4.0
      m_PackageDataName.Add("SignatureSetting_Signature")
      m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
    End Sub

    ''' <summary>
    ''' パッケージのデータ項目名を作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPackageHeader() As String

      ' Builds the tab-separated header line from the shared name list; the shared constructor has
      ' run before this shared method executes.
      Dim sSB As StringBuilder = New StringBuilder
      ' All names but the last get a trailing tab and the last is appended bare, so there is no
      ' trailing separator: names A, B, C give "A<tab>B<tab>C".
      For ii As Integer = 0 To m_PackageDataName.Count - 2
        sSB.Append(m_PackageDataName(ii) + vbTab)
      Next
      ' Index Count - 1 needs at least one name, which the shared constructor always supplies.
      sSB.Append(m_PackageDataName(m_PackageDataName.Count - 1))

      Return sSB.ToString()

    End Function

    ''' <summary>
    ''' パッケージのデータ項目名をもとにそのデータをインスタンスからひっぱる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPackageDataRecord() As String

      ' Produces one data row whose columns line up with GetPackageHeader, using the paths below
      ' in the same order as the shared name list.
      Dim sSB As StringBuilder = New StringBuilder

      '1-1.基本設定
      Dim propertysPath As String() = _
      {"KeyNo", _
      "Name", _
      "SendConfiguration.SendGroup", _
      "SendConfiguration.AddressInfo.SendMode", _
      "ReferLicence.UseReferLicence", _
      "ReferLicence.ReferPossibleLevel", _
      "ReferLicence.ReferGroupNo", _
      "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
      "SendConfiguration.AddressInfo.FtpServerMode.User", _
      "SendConfiguration.AddressInfo.FtpServerMode.Password", _
      "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
      "SendConfiguration.AddressInfo.FtpServerMode.Address", _
      "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
      "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
      "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
      "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
      "SendConfiguration.AddressInfo.SmbMode.Host", _
      "SendConfiguration.AddressInfo.SmbMode.User", _
      "SendConfiguration.AddressInfo.SmbMode.Password", _
      "SendConfiguration.AddressInfo.SmbMode.Folder", _
      "SendConfiguration.AddressInfo.BoxMode.Name", _
      "SendConfiguration.AddressInfo.BoxMode.BoxID", _
      "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
      "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
      "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
      "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
      "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
      "SendConfiguration.AddressInfo.AbbrNo", _
      "SendConfiguration.AddressInfo.GroupAbbrNo", _
      "SendConfiguration.AddressInfo.SmimeData", _
      "FaxConfiguration.FaxCommonMode.FaxCapability", _
      "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
      "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
      "FaxConfiguration.FaxCommonMode.Overseas", _
      "FaxConfiguration.FaxCommonMode.Ecm", _
      "FaxConfiguration.FaxCommonMode.V34Modem", _
      "FaxConfiguration.FaxCommonMode.Check", _
      "FaxConfiguration.NetworkFaxMode.Model", _
      "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
      "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
      "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
      "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
      "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
      "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
      "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
      "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
      "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
      "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
      "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
      "EnableScanSetting", _
      "EnableCommunicationSetting", _
      "JobCommonConfiguration.JobInfo.JobName", _
      "JobCommonConfiguration.ColorInfo.AutoInfo", _
      "JobCommonConfiguration.ColorInfo.Mode", _
      "JobCommonConfiguration.ImageAdjust.AutoExpo", _
      "JobCommonConfiguration.ImageAdjust.Brightness", _
      "JobCommonConfiguration.ImageAdjust.Density", _
      "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
      "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
      "ScanConfiguration.DuplexMode", _
      "ScanConfiguration.CoverAndDuplex", _
      "ScanConfiguration.DividedReading", _
      "ScanConfiguration.Thick", _
      "ScanConfiguration.NoImageAreaErase", _
      "ScanConfiguration.FullRangeImage", _
      "ScanConfiguration.DoneStamp", _
      "ScanConfiguration.OriginalOrientation.Direction", _
      "ScanConfiguration.OriginalImage.Type", _
      "ScanConfiguration.OriginalSize.AutoInfo", _
      "ScanConfiguration.OriginalSize.SizeCode", _
      "ScanConfiguration.OriginalSize.Dimension.X", _
      "ScanConfiguration.OriginalSize.Dimension.Y", _
      "ScanConfiguration.OriginalSize.FeedDirection", _
      "ScanConfiguration.SpecialOriginModeType", _
      "ScanConfiguration.Resolution.Type", _
      "ScanConfiguration.FileFormat", _
      "ScanConfiguration.PdfMergeType", _
      "ScanConfiguration.OutputPageMode", _
      "ScanConfiguration.Zoom.AutoInfo", _
      "ScanConfiguration.Zoom.XYZoom.X", _
      "ScanConfiguration.Zoom.XYZoom.Y", _
      "ScanConfiguration.OriginalErase.FrameErase", _
      "ScanConfiguration.OriginalErase.Center", _
      "ScanConfiguration.OriginalErase.Top", _
      "ScanConfiguration.OriginalErase.Bottom", _
      "ScanConfiguration.OriginalErase.Right", _
      "ScanConfiguration.OriginalErase.Left", _
      "ScanConfiguration.Bind.AutoInfo", _
      "ScanConfiguration.Bind.Direction", _
      "ScanConfiguration.BookCopy.Enable", _
      "ScanConfiguration.BookCopy.BookCopyType", _
      "ScanConfiguration.BookCopy.Bind", _
      "PrintConfiguration.TextPrintInfo.Stamp.Enable", _
      "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
      "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", _
      "PrintConfiguration.TextPrintInfo.Stamp.Type", _
      "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
      "PrintConfiguration.TextPrintInfo.Stamp.Position", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
      "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
      "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", _
      "PrintConfiguration.TextPrintInfo.Stamp.Color", _
      "PrintConfiguration.TextPrintInfo.DateStamp.Enable", _
      "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
      "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
      "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
      "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", _
      "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", _
      "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
      "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
      "PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
      "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
      "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
      "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", _
      "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", _
      "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
      "PrintConfiguration.TextPrintInfo.PageStamp.Color", _
      "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
      "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
      "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
      "SendConfiguration.NotificationMode.Notification", _
      "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
      "SendConfiguration.EmailInfo.SubjectNo", _
      "SendConfiguration.EmailInfo.ContentsNo", _
      "FaxConfiguration.FaxSendMode.FCode", _
      "FaxConfiguration.FaxSendMode.TxSUB", _
      "FaxConfiguration.FaxSendMode.PasswordSend", _
      "FaxConfiguration.FaxSendMode.TxPWD", _
      "FaxConfiguration.FaxSendMode.Timer.Enable", _
      "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
      "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
      "SendConfiguration.AddressInfo.WebDavMode.User", _
      "SendConfiguration.AddressInfo.WebDavMode.Password", _
      "SendConfiguration.AddressInfo.WebDavMode.Folder", _
      "SendConfiguration.AddressInfo.WebDavMode.Address", _
      "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
      "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
      "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
      "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
      "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
      "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
      "ScanConfiguration.PageUnit", _
      "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
      "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
      "ScanConfiguration.SearchablePdf.Enable", _
      "ScanConfiguration.SearchablePdf.SelectLanguage", _
      "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
      "ScanConfiguration.OutlinePdf", _
      "SendConfiguration.EmailInfo.AttachmentFileSetting", _
      "ScanConfiguration.Pdf_A", _
      "ScanConfiguration.LinearizedPdf", _
      "ScanConfiguration.OfficeOpenXml.OcrEnable", _
      "ScanConfiguration.OfficeOpenXml.SelectLanguage", _
      "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
      "ScanConfiguration.WhitePaperRemoval", _
      "ScanConfiguration.FaxResolution.Type", _
      "ScanConfiguration.ThinPaperOriginMode", _
      "ScanConfiguration.DespeckleOriginMode", _
      "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", _
      "ScanConfiguration.OfficeOpenXml.OutputType", _
      "ScanConfiguration.SignatureSetting.Signature", _
      "ScanConfiguration.SignatureSetting.EncryptionLevel" _
      }

      ' Each path is resolved against this instance by CDataUtility.GetValueByPath and the result
      ' appended, so the field order follows the array, not the declaration order of the
      ' properties.
      For ii As Integer = 0 To propertysPath.Length - 1

        Dim propertyPath As String = propertysPath(ii)
        ' The path text must match real property names on this object graph; a misspelled segment
        ' affects only this column's value, while its header name stays in place.
        sSB.Append(CDataUtility.GetValueByPath(Me, propertyPath))
        ' Tab only between values, not after the last, mirroring the separator rule in
        ' GetPackageHeader so the row and the header split into the same column count.
        If (ii <> propertysPath.Length - 1) Then
          sSB.Append(vbTab)
        End If

      Next

      Return sSB.ToString()

    End Function

    ''' <summary>
    ''' SMIMEパッケージのデータ項目名を作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSmimePackageHeader() As String

      ' Four fixed columns, matching the four fields GetSmimePackageDataRecord emits in the same
      ' order.
      Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + _
        "CertData"

    End Function

    ''' <summary>
    ''' パッケージのSMIME項目データをもとにそのデータをインスタンスからひっぱる
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSmimePackageDataRecord() As String

      Dim binDataCount As Integer = 0
      ' The certificate is held as a hex string, two characters per byte.
      Dim binData As String = SendConfiguration.AddressInfo.CertificationData

      ' With no certificate data the byte count stays 0; the hex string is still passed to
      ' ConvertHexDataToMimeData below.
      If Not (SendConfiguration.AddressInfo.CertificationData Is Nothing) Then
        ' Hex length halved gives the byte count: "0A1B2C" has length 6 and gives 3.
        ' Convert.ToInt32 rounds a half to even, so an odd length 5 gives 2.5 and then 2.
        binDataCount = Convert.ToInt32(binData.Length / 2)
      End If

      ' The first column is the constant "ProgramKey" as the address type, followed by the raw
      ' KeyNo rather than the padded DispKeyNo, the byte count and the converted certificate data.
      Return "ProgramKey" + vbTab + _
        KeyNo + vbTab + _
        CStr(binDataCount) + vbTab + _
        CDataUtility.ConvertHexDataToMimeData(binData)

    End Function

#End Region

  End Class

End Namespace
