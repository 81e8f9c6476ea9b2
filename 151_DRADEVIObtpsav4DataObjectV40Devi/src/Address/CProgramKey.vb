' Holds the settings of one program key: a key number, a name, a refer-authority flag kept as
' "On"/"Off" text, two Boolean switches kept as text, five job, scan, print, send and fax
' configuration objects, a refer licence and an edit flag. The constructor fills defaults through
' SetDefault, and Copy and the Equals overload walk the same members, handing nested objects to
' their own Copy and Equals. The edit flag alone drives IsEntry, IsEdited, IsError and IsExist,
' while the WhatIsMy functions turn text held in the send and fax configurations into enum values.
' For export, a shared column list built once by the shared constructor gives a tab-separated
' header, and GetPackageDataRecord builds the matching row by resolving a parallel list of
' property paths on this instance. A separate four-column header and row carry the certificate
' data.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace Address
''' <summary>
''' XmlType names the serialized element type "ProgramKey" for XmlSerializer; the public read/write
''' properties are serialized, while the members marked XmlIgnore (DispKeyNo and the Boolean views)
''' are left out, so only the text-backed forms they wrap are written.
''' </summary>
<XmlType("ProgramKey")> _
Public Class CProgramKey
    ''' <summary>
    ''' Stays "" until set; the constructor calls SetDefault(False), which does not clear it, and
    ''' DispKeyNo only formats it when IsNumeric accepts it.
    ''' </summary>
    Private myKeyNo As String = ""
    Private myName As String = ""
    ''' <summary>
    ''' Has no initializer; the constructor sets it to REFERAUTHORITY_ON after SetDefault runs, and
    ''' SetDefault never resets it. IsEnableReferAuthority reads it as true only for the exact text
    ''' "On".
    ''' </summary>
    Private myReferAuthority As String
    ''' <summary>
    ''' Holds a Boolean as text: SetDefault writes CStr(False), which is "False", and
    ''' IsEnableScanSetting reads it back with CBool, so the text must stay something CBool accepts,
    ''' such as "True" or "False". Equals compares it case-insensitively.
    ''' </summary>
    Private myEnableScanSetting As String = ""
    ''' <summary>
    ''' Same text-for-Boolean scheme as myEnableScanSetting, read and written through
    ''' IsEnableCommunicationSetting.
    ''' </summary>
    Private myEnableCommunicationSetting As String = ""
    ''' <summary>
    ''' The five configuration objects are created by initializers, which run right after
    ''' MyBase.New() in the constructor and before SetDefault, because SetDefault calls SetDefault
    ''' on each of them.
    ''' </summary>
    Private myJobCommonConfiguration As Parameter.CJobCommonConfiguration = New Parameter.CJobCommonConfiguration
    Private myScanConfiguration As Parameter.CScanConfiguration = New Parameter.CScanConfiguration
    Private myPrintConfiguration As Parameter.CPrintConfiguration = New Parameter.CPrintConfiguration
    Private mySendConfiguration As Parameter.CSendConfiguration = New Parameter.CSendConfiguration
    Private myFaxConfiguration As Parameter.CFaxConfiguration = New Parameter.CFaxConfiguration
    ''' <summary>
    ''' Starts as NotRegistered; SetDefault resets it only when called with True. This flag is the
    ''' only input to IsEntry, IsEdited, IsError and IsExist.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
	''' <summary>
	''' Created in the constructor rather than by an initializer; Copy and Equals call methods on
	''' it, so it must be set whenever they run.
	''' </summary>
	Private myReferLicence As Parameter.CReferLicence
    ''' <summary>
    ''' Three digits, the same width that DispKeyNo pads numeric key numbers to with its literal 3.
    ''' </summary>
    Public Const LENGTH_NUMBER As Integer = 3
	''' <summary>
	''' These are the only two texts the IsEnableReferAuthority setter writes; its getter matches
	''' "On" case-sensitively, so any other text, such as "on", reads as false.
	''' </summary>
	Public Const REFERAUTHORITY_ON As String = "On"
	Public Const REFERAUTHORITY_OFF As String = "Off"

    '********************************************************************
    '機能：set key Number
    '戻り値：to input key No
    '       
    '備考：
    '********************************************************************
    Public Property KeyNo() As String
        Get
            Return myKeyNo
        End Get
        Set(ByVal Value As String)
            myKeyNo = Value
        End Set
    End Property

    '********************************************************************
    '機能：set Name
    '戻り値：to input Name
    '       
    '備考：
    '********************************************************************
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            ' Stored as given, with no trimming or length check; SetDefault sets it back to ""
            ' whichever argument it gets.
            myName = Value
        End Set
    End Property

    '********************************************************************
    '機能：set ReferAuthority
    '戻り値：to input ReferAuthority
    '       
    '備考：
    '********************************************************************
    Public Property ReferAuthority() As String
        Get
            Return myReferAuthority
        End Get
        Set(ByVal Value As String)
            ' Any text is accepted here, not only "On" or "Off"; IsEnableReferAuthority reports
            ' false for everything except the exact text "On".
            myReferAuthority = Value
        End Set
    End Property

    '********************************************************************
    '機能：set EnableScanSetting
    '戻り値：to input EnableScanSetting
    '       
    '備考：
    '********************************************************************
    Public Property EnableScanSetting() As String
        Get
            Return myEnableScanSetting
        End Get
        Set(ByVal Value As String)
            ' Assigning text here bypasses the Boolean setter, so a value CBool cannot convert
            ' makes a later read of IsEnableScanSetting throw an InvalidCastException.
            myEnableScanSetting = Value
        End Set
    End Property

    '********************************************************************
    '機能：set EnableCommunicationSetting
    '戻り値：to input EnableCommunicationSetting
    '       
    '備考：
    '********************************************************************
    Public Property EnableCommunicationSetting() As String
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal Value As String)
            myEnableCommunicationSetting = Value
        End Set
    End Property

    '********************************************************************
    '機能：set JobCommonConfiguration
    '戻り値：to input JobCommonConfiguration
    '       
    '備考：
    '********************************************************************
    Public Property JobCommonConfiguration() As Parameter.CJobCommonConfiguration
        Get
            Return myJobCommonConfiguration
        End Get
        Set(ByVal Value As Parameter.CJobCommonConfiguration)
            ' The setter accepts Nothing, but Copy, Equals and SetDefault all call methods on this
            ' member, so they throw a NullReferenceException while it is Nothing; the same holds
            ' for the other configuration properties.
            myJobCommonConfiguration = Value
        End Set
    End Property

    '********************************************************************
    '機能：set ScanConfiguration
    '戻り値：to input ScanConfiguration
    '       
    '備考：
    '********************************************************************
    Public Property ScanConfiguration() As Parameter.CScanConfiguration
        Get
            Return myScanConfiguration
        End Get
        Set(ByVal Value As Parameter.CScanConfiguration)
            myScanConfiguration = Value
        End Set
    End Property

    '********************************************************************
    '機能：set PrintConfiguration
    '戻り値：to input PrintConfiguration
    '       
    '備考：
    '********************************************************************
    Public Property PrintConfiguration() As Parameter.CPrintConfiguration
        Get
            Return myPrintConfiguration
        End Get
        Set(ByVal Value As Parameter.CPrintConfiguration)
            myPrintConfiguration = Value
        End Set
    End Property

    '********************************************************************
    '機能：set SendConfiguration
    '戻り値：to input SendConfiguration
    '       
    '備考：
    '********************************************************************
    Public Property SendConfiguration() As Parameter.CSendConfiguration
        Get
            Return mySendConfiguration
        End Get
        Set(ByVal Value As Parameter.CSendConfiguration)
            mySendConfiguration = Value
        End Set
    End Property

    '********************************************************************
    '機能：set FaxConfiguration
    '戻り値：to input FaxConfiguration
    '       
    '備考：
    '********************************************************************
    Public Property FaxConfiguration() As Parameter.CFaxConfiguration
        Get
            Return myFaxConfiguration
        End Get
        Set(ByVal Value As Parameter.CFaxConfiguration)
            myFaxConfiguration = Value
        End Set
    End Property

    '********************************************************************
    '機能：set Editflag
    '戻り値：to input Editflag
    '       
    '備考：
    '********************************************************************
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As Common.CEnumDefine.EEditFlag)
            ' Changing this value moves the key between the entry, edited and error states that
            ' IsEntry, IsEdited, IsError and IsExist report; nothing else in this class reacts to
            ' the change.
            myEditFlag = Value
        End Set
    End Property


    '********************************************************************
    '機能：set ReferLicence
    '戻り値：to input ReferLicence
    '       
    '備考：
    '********************************************************************
    Public Property ReferLicence() As Parameter.CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal Value As Parameter.CReferLicence)
            ' Copy and Equals call ReferLicence methods without a check, so a Nothing assigned
            ' here makes them throw until a licence object is set again.
            myReferLicence = Value
        End Set
    End Property

	'********************************************************************
	'機能：ｺﾝｽﾄﾗｸﾀ
	'戻り値：なし
	'
	'備考：
	'********************************************************************
	Public Sub New()
		' MyBase.New() runs first and the field initializers run right after it, so the
		' configuration objects already exist when SetDefault is called.
		MyBase.New()
		' False keeps KeyNo and EditFlag at their initializer values, "" and NotRegistered, while
		' the name, both enable flags and the nested configurations are reset.
		Me.SetDefault(False)
		' Set after SetDefault because SetDefault does not touch the licence or the authority;
		' every new instance therefore starts with a fresh licence object and authority "On".
		Me.myReferLicence = New Parameter.CReferLicence
		Me.myReferAuthority = REFERAUTHORITY_ON
	End Sub

    '********************************************************************
    '機能：クローン作成
    '戻り値：to Copy object
    '       
    '備考：
    '********************************************************************
    Public Function Copy() As CProgramKey
        ' The new instance goes through the full constructor first, so any member not assigned
        ' below would keep its default value rather than the source's.
        Dim objTo As New CProgramKey
        With objTo
            ' Strings are assigned directly; .NET strings are immutable, so the copy and the
            ' source cannot change each other's text.
            .KeyNo = Me.KeyNo
            .Name = Me.Name
            ' The edit flag is copied too, so a clone of a Modified key is also Modified, even
            ' though Equals ignores this flag.
            .EditFlag = Me.EditFlag
            .EnableScanSetting = Me.EnableScanSetting
            .EnableCommunicationSetting = Me.EnableCommunicationSetting
            ' Nested settings are duplicated through their own Copy methods; each source member
            ' must be non-Nothing here, or the call throws a NullReferenceException.
            .JobCommonConfiguration = Me.JobCommonConfiguration.Copy()
            .ScanConfiguration = Me.ScanConfiguration.Copy()
            .PrintConfiguration = Me.PrintConfiguration.Copy()
            .SendConfiguration = Me.SendConfiguration.Copy()
            .FaxConfiguration = Me.FaxConfiguration.Copy()
            .ReferLicence = Me.ReferLicence.Copy()
            .ReferAuthority = Me.ReferAuthority
        End With
        Return objTo
    End Function

    '********************************************************************
    '機能：Value比較メソッド
    '戻り値：自クラス保持Valueと引数のValueが一致するか
    '       
    '備考：
    '********************************************************************
    Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
        ' Overloads rather than overrides Object.Equals, so it runs only when the argument is
        ' typed as CProgramKey; objInfo must not be Nothing, since its members are read directly.
        ' EditFlag is not compared, so a Registered and a Modified key with the same settings
        ' count as equal.
        With objInfo
            ' KeyNo and Name use String.Equals, which is ordinal and case-sensitive: "Key" and
            ' "key" are different.
            If Not (Me.KeyNo.Equals(.KeyNo)) Then Return False
            If Not (Me.Name.Equals(.Name)) Then Return False
            ' ToLower on both sides makes this check case-insensitive, so "True" matches "true";
            ' both sides must be non-Nothing for ToLower to run.
            If Not (Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower)) Then Return False
            If Not (Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower)) Then Return False
            ' Each nested object decides equality through its own Equals, and the method returns
            ' False at the first difference without checking the rest.
            If Not (Me.JobCommonConfiguration.Equals(.JobCommonConfiguration)) Then Return False
            If Not (Me.ScanConfiguration.Equals(.ScanConfiguration)) Then Return False
            If Not (Me.PrintConfiguration.Equals(.PrintConfiguration)) Then Return False
            If Not (Me.SendConfiguration.Equals(.SendConfiguration)) Then Return False
            If Not (Me.FaxConfiguration.Equals(.FaxConfiguration)) Then Return False
            If Not (Me.ReferLicence.Equals(.ReferLicence)) Then Return False
            ' Compared case-sensitively, unlike the enable flags, so "On" and "on" count as
            ' different.
            If Not (Me.ReferAuthority.Equals(.ReferAuthority)) Then Return False
        End With
        Return True
    End Function

    '********************************************************************
    '機能：クラスInstance生成時のｲﾆｼｬﾙ処理
    '戻り値：なし
    '       
    '備考：
    '********************************************************************
    Public Overloads Sub SetDefault(ByVal _DoInit As Boolean)
        ' With True the key number and edit flag are cleared as well, putting the key back in the
        ' unregistered state; with False they are kept, which is how the constructor calls it.
        If _DoInit Then
            Me.myKeyNo = ""
            Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End If
        Me.myName = ""
        ' CStr(False) gives "False", which CBool reads back, so the Boolean views return false
        ' after a reset instead of throwing on the "" left by the field initializers.
        Me.myEnableScanSetting = CStr(False)
        Me.myEnableCommunicationSetting = CStr(False)
        ' Nested defaults come from each configuration's own SetDefault; ReferLicence and
        ' ReferAuthority are not reset here, so a reset key keeps its licence and authority
        ' settings.
        myJobCommonConfiguration.SetDefault()
        myScanConfiguration.SetDefault()
        myPrintConfiguration.SetDefault()
        mySendConfiguration.SetDefault()
        myFaxConfiguration.SetDefault()
    End Sub

    '********************************************************************
    '機能：KeyNoを表示する際の形式を返す
    '戻り値：String
    '       
    '備考：
    '********************************************************************
    <XmlIgnore()> Public ReadOnly Property DispKeyNo() As String
        Get
            ' IsNumeric guards the padding. Example: "7" gives "007" and "12" gives "012", while
            ' "1234" stays "1234" because PadLeft never shortens a string.
            If IsNumeric(myKeyNo) Then
                Return myKeyNo.PadLeft(3, "0"c)
            Else
                ' Non-numeric or empty key numbers show as blank, so "A1" displays as "".
                Return ""
            End If
        End Get
    End Property

    '********************************************************************
    '機能：EnableCommunicationSetting情報を返却
    '戻り値：Boolean
    '       
    '備考：
    '********************************************************************
    <XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
        Get
            ' CBool parses the stored text, so "True" or "False" in any letter case converts; text
            ' it cannot convert, such as "", raises an InvalidCastException.
            Return CBool(myEnableCommunicationSetting)
        End Get
        Set(ByVal value As Boolean)
            ' CStr of a Boolean writes "True" or "False", so the getter can read the field back
            ' and the case-insensitive check in Equals treats it the same as any other casing of
            ' that word.
            myEnableCommunicationSetting = CStr(value)
        End Set
    End Property

    '********************************************************************
    '機能：EnableScanSetting情報を返却
    '戻り値：Boolean
    '       
    '備考：
    '********************************************************************
    <XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
        Get
            ' Same conversion as IsEnableCommunicationSetting, applied to myEnableScanSetting.
            Return CBool(myEnableScanSetting)
        End Get
        Set(ByVal value As Boolean)
            myEnableScanSetting = CStr(value)
        End Set
    End Property

    '********************************************************************
    '機能：Keyが登録対象の状態を返却
    '戻り値：Boolean
    '
    '備考：
    '********************************************************************
	Public Function IsEntry() As Boolean
        ' Modified, Appended and Registered count as entries; Deleted is listed separately but
        ' also gives False, as do NotRegistered, the error states and any other value.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                Return True
            Case Common.CEnumDefine.EEditFlag.Deleted
                Return False
            Case Else
                Return False
        End Select
    End Function

    '********************************************************************
    '機能：Keyが編集された状態を返却
    '戻り値：Boolean
    '       
    '備考：
    '********************************************************************
	Public Function IsEdited() As Boolean
        ' Modified, Appended and Deleted count as edited; Registered does not, so a key can be an
        ' entry without being edited, and a Deleted key is edited without being an entry.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    '********************************************************************
    '機能：Keyがエラーを含む状態を返却
    '戻り値：Boolean
    '       
    '備考：
    '********************************************************************
	Public Function IsError() As Boolean
        ' Only OnError and OnErrorDuplicate count as errors; a key in either state is neither an
        ' entry nor edited.
        Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    '********************************************************************
    '機能：Entry
    '戻り値：
    '       
    '備考：
    '********************************************************************
	Public Function IsExist() As Boolean
		' True for entries and for keys in an error state; Deleted and NotRegistered keys fail
		' this test. Or evaluates both calls, and neither call changes any state.
		Return (Me.IsEntry Or Me.IsError)
	End Function

	<XmlIgnore()> Public Property IsEnableReferAuthority() As Boolean
		Get
			' The "=" operator treats Nothing as "", so an unset value reads as false, and the
			' default binary comparison is case-sensitive.
			If Me.myReferAuthority = REFERAUTHORITY_ON Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal Value As Boolean)
			' Only the two constants are ever written here, so after any assignment through this
			' property the stored text is exactly "On" or "Off".
			If Value Then
				Me.myReferAuthority = REFERAUTHORITY_ON
			Else
				Me.myReferAuthority = REFERAUTHORITY_OFF
			End If
		End Set
	End Property

    '********************************************************************
    '機能：送信モード
    '戻り値：Common.CEnumDefine.SendModeType
    '       
    '備考：
    '********************************************************************
    Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
        ' SendConfiguration and its AddressInfo are read without a check, so both must be
        ' non-Nothing.
        Dim strSendMode As String = Me.mySendConfiguration.AddressInfo.SendMode
        ' Matching is exact and case-sensitive, so "email" matches no case; a text that matches no
        ' case leaves the return value at the enum's zero default. Select Case treats a Nothing
        ' string as "", so a missing mode maps to NotRegistered.
        Select Case strSendMode
            Case "Email"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Email
            Case "Ftp"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Ftp
            Case "Smb"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Smb
            Case "Fax"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Fax
            Case "Box"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Box
            Case "Ifax"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Ifax
            Case "Abbr"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.Abbr
            Case "GroupAbbr"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.GroupAbbr
            Case "UniversalSend"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.UniversalSend
            Case "None"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.None
            ' An empty send mode maps to NotRegistered, which is kept apart from the explicit text
            ' "None" that maps to None.
            Case ""
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.NotRegistered
            Case "SipFax"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.SipFax
            Case "IPAddressFax"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.IPAddressFax
            Case "WebDav"
                WhatIsMySendMode = Common.CEnumDefine.SendModeType.WebDav
        End Select
    End Function

    '********************************************************************
    '機能：送信グループ
    '戻り値：
    '       
    '備考：
    '********************************************************************
    Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
        ' Only "Scan" and "Fax" are recognized, with exact case; any other text, including "",
        ' gives DoNotCare rather than the enum's zero default.
        Dim strSendGroup As String = Me.mySendConfiguration.SendGroup
        Select Case strSendGroup
            Case "Scan"
                WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan
            Case "Fax"
                WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax
            Case Else
                WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.DoNotCare
        End Select
    End Function

    '********************************************************************
    '機能：この<see cref="CProgramKey" />が送信グループ「Scan」であるかを返す
    '戻り値：送信グループ「Scan」である場合は <c>true</c>; それ以外の場合、<c>false</c>です。
    '       
    '備考：
    '********************************************************************
    Public Function IsSendGroupScan() As Boolean
        ' Goes through WhatIsMySendGroup, so the same exact, case-sensitive "Scan" match applies.
        If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then Return True
        Return False
    End Function

    '********************************************************************
    '機能：この<see cref="CProgramKey" />が送信グループ「Fax」であるかを返す
    '戻り値：送信グループ「Fax」である場合は <c>true</c>; それ以外の場合、<c>false</c>です。
    '       
    '備考：
    '********************************************************************
    Public Function IsSendGroupFax() As Boolean
        ' Same test for the "Fax" group; a key can fail both this and IsSendGroupScan, but it can
        ' never pass both.
        If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax Then Return True
        Return False
    End Function

    '********************************************************************
    '機能：適用するモデルを返す
    '戻り値：Common.CEnumDefine.TargetModelType
    '       
    '備考：
    '********************************************************************
    Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
        ' Only "Monochrome" and "Color" are mapped; any other text, including "", leaves the
        ' result at the enum's zero default. FaxConfiguration and its NetworkFaxMode must be
        ' non-Nothing.
        Dim strSendTargetModel As String = Me.myFaxConfiguration.NetworkFaxMode.Model
        Select Case strSendTargetModel
            Case "Monochrome"
                WhatIsMyTargetModel = Common.CEnumDefine.TargetModelType.Monochrome
            Case "Color"
                WhatIsMyTargetModel = Common.CEnumDefine.TargetModelType.Color
        End Select
    End Function

    'Data listの取得
    Private Shared m_PackageDataName As Specialized.StringCollection = New Specialized.StringCollection
    ''' <summary>
    ''' Runs once, before the type is first used, and adds the 152 column names in export order.
    ''' Order matters: GetPackageDataRecord writes values by index from a parallel path array, so
    ''' name i heads the value read from path i.
    ''' </summary>
    Shared Sub New()
        ' Header names differ from the paths they head; "ProgramKeyNo" labels the value read from
        ' path "KeyNo", so the two lists are paired only by position.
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
        ' These two names sit at positions 49 and 50, which is where the path array holds
        ' "EnableScanSetting" and "EnableCommunicationSetting".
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
        ' The seven WebDav columns come last, at positions 145 to 151, matching the last seven
        ' slots of the path array.
        m_PackageDataName.Add("WebDavUser")
        m_PackageDataName.Add("WebDavPassword")
        m_PackageDataName.Add("WebDavFolder")
        m_PackageDataName.Add("WebDavAddress")
        m_PackageDataName.Add("WebDavPortNo")
        m_PackageDataName.Add("WebDavProxy")
        m_PackageDataName.Add("WebDavSsl")

    End Sub
    ''' <summary>
    ''' Every name but the last is followed by a tab, and the last is appended bare, so the header
    ''' has no trailing tab. This relies on the list being non-empty, which the shared constructor
    ''' ensures.
    ''' </summary>
    Public Shared Function GetPackageHeader() As String
        Dim sb As System.Text.StringBuilder
        sb = New System.Text.StringBuilder
        ' Count - 2 stops before the last name: with 152 names the loop covers indexes 0 to 150,
        ' and the following Append adds index 151.
        For i As Integer = 0 To m_PackageDataName.Count - 2
            sb.Append(m_PackageDataName(i) + vbTab)
        Next
        sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Builds one tab-separated data row whose columns line up with GetPackageHeader. Each array
    ''' entry is a dotted property path resolved against this instance by
    ''' CDataUtility.GetValueByPath, and the results are appended in array order.
    ''' </summary>
    Public Function GetPackageDataRecord() As String
        Dim sb As System.Text.StringBuilder
        sb = New System.Text.StringBuilder
        Dim path As String
        Dim i As Integer
        ' Visual Basic array bounds are upper bounds, so New String(151) has 152 slots, indexes 0
        ' to 151, one for each header name. Adding a column means raising this bound and putting
        ' the path at the same index as its header name.
        Dim _path_order As String() = New String(151) {}
        _path_order(0) = "KeyNo"
        _path_order(1) = "Name"
        _path_order(2) = "SendConfiguration.SendGroup"
        ' Paths start at this object, so "SendConfiguration.AddressInfo.SendMode" walks
        ' SendConfiguration, then AddressInfo, then SendMode.
        _path_order(3) = "SendConfiguration.AddressInfo.SendMode"
        _path_order(4) = "ReferLicence.UseReferLicence"
        _path_order(5) = "ReferLicence.ReferPossibleLevel"
        _path_order(6) = "ReferLicence.ReferGroupNo"
        _path_order(7) = "SendConfiguration.AddressInfo.EmailMode.ToInfo"
        _path_order(8) = "SendConfiguration.AddressInfo.FtpServerMode.User"
        _path_order(9) = "SendConfiguration.AddressInfo.FtpServerMode.Password"
        _path_order(10) = "SendConfiguration.AddressInfo.FtpServerMode.Folder"
        _path_order(11) = "SendConfiguration.AddressInfo.FtpServerMode.Address"
        _path_order(12) = "SendConfiguration.AddressInfo.FtpServerMode.PortNo"
        _path_order(13) = "SendConfiguration.AddressInfo.FtpServerMode.Proxy"
        _path_order(14) = "SendConfiguration.AddressInfo.FtpServerMode.Anonymous"
        _path_order(15) = "SendConfiguration.AddressInfo.FtpServerMode.Passive"
        _path_order(16) = "SendConfiguration.AddressInfo.SmbMode.Host"
        _path_order(17) = "SendConfiguration.AddressInfo.SmbMode.User"
        _path_order(18) = "SendConfiguration.AddressInfo.SmbMode.Password"
        _path_order(19) = "SendConfiguration.AddressInfo.SmbMode.Folder"
        _path_order(20) = "SendConfiguration.AddressInfo.BoxMode.Name"
        _path_order(21) = "SendConfiguration.AddressInfo.BoxMode.BoxID"
        _path_order(22) = "SendConfiguration.AddressInfo.FaxMode.PhoneNumber"
        _path_order(23) = "SendConfiguration.AddressInfo.IfaxMode.ToInfo"
        _path_order(24) = "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber"
        _path_order(25) = "SendConfiguration.AddressInfo.IPAddressFaxMode.Host"
        _path_order(26) = "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo"
        _path_order(27) = "SendConfiguration.AddressInfo.AbbrNo"
        _path_order(28) = "SendConfiguration.AddressInfo.GroupAbbrNo"
        _path_order(29) = "SendConfiguration.AddressInfo.SmimeData"
        _path_order(30) = "FaxConfiguration.FaxCommonMode.FaxCapability"
        _path_order(31) = "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo"
        _path_order(32) = "FaxConfiguration.FaxCommonMode.CommLine.CommLine"
        _path_order(33) = "FaxConfiguration.FaxCommonMode.Overseas"
        _path_order(34) = "FaxConfiguration.FaxCommonMode.Ecm"
        _path_order(35) = "FaxConfiguration.FaxCommonMode.V34Modem"
        _path_order(36) = "FaxConfiguration.FaxCommonMode.Check"
        _path_order(37) = "FaxConfiguration.NetworkFaxMode.Model"
        _path_order(38) = "FaxConfiguration.IfaxMode.Capability.IfaxCapability"
        _path_order(39) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100"
        _path_order(40) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200"
        _path_order(41) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400"
        _path_order(42) = "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600"
        _path_order(43) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1"
        _path_order(44) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2"
        _path_order(45) = "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3"
        _path_order(46) = "FaxConfiguration.IfaxMode.Capability.Compression.Mh"
        _path_order(47) = "FaxConfiguration.IfaxMode.Capability.Compression.Mr"
        _path_order(48) = "FaxConfiguration.IfaxMode.Capability.Compression.Mmr"
        _path_order(49) = "EnableScanSetting"
        _path_order(50) = "EnableCommunicationSetting"
        _path_order(51) = "JobCommonConfiguration.JobInfo.JobName"
        _path_order(52) = "JobCommonConfiguration.ColorInfo.AutoInfo"
        _path_order(53) = "JobCommonConfiguration.ColorInfo.Mode"
        _path_order(54) = "JobCommonConfiguration.ImageAdjust.AutoExpo"
        _path_order(55) = "JobCommonConfiguration.ImageAdjust.Brightness"
        _path_order(56) = "JobCommonConfiguration.ImageAdjust.Density"
        _path_order(57) = "JobCommonConfiguration.ImageAdjust.MonochromeDensity"
        _path_order(58) = "JobCommonConfiguration.ImageAdjust.BackGroundDensity"
        _path_order(59) = "ScanConfiguration.DuplexMode"
        _path_order(60) = "ScanConfiguration.CoverAndDuplex"
        _path_order(61) = "ScanConfiguration.DividedReading"
        _path_order(62) = "ScanConfiguration.Thick"
        _path_order(63) = "ScanConfiguration.NoImageAreaErase"
        _path_order(64) = "ScanConfiguration.FullRangeImage"
        _path_order(65) = "ScanConfiguration.DoneStamp"
        _path_order(66) = "ScanConfiguration.OriginalOrientation.Direction"
        _path_order(67) = "ScanConfiguration.OriginalImage.Type"
        _path_order(68) = "ScanConfiguration.OriginalSize.AutoInfo"
        _path_order(69) = "ScanConfiguration.OriginalSize.SizeCode"
        _path_order(70) = "ScanConfiguration.OriginalSize.Dimension.X"
        _path_order(71) = "ScanConfiguration.OriginalSize.Dimension.Y"
        _path_order(72) = "ScanConfiguration.OriginalSize.FeedDirection"
        _path_order(73) = "ScanConfiguration.SpecialOriginModeType"
        _path_order(74) = "ScanConfiguration.Resolution.Type"
        _path_order(75) = "ScanConfiguration.FileFormat"
        _path_order(76) = "ScanConfiguration.PdfMergeType"
        _path_order(77) = "ScanConfiguration.OutputPageMode"
        _path_order(78) = "ScanConfiguration.Zoom.AutoInfo"
        _path_order(79) = "ScanConfiguration.Zoom.XYZoom.X"
        _path_order(80) = "ScanConfiguration.Zoom.XYZoom.Y"
        _path_order(81) = "ScanConfiguration.OriginalErase.FrameErase"
        _path_order(82) = "ScanConfiguration.OriginalErase.Center"
        _path_order(83) = "ScanConfiguration.OriginalErase.Top"
        _path_order(84) = "ScanConfiguration.OriginalErase.Bottom"
        _path_order(85) = "ScanConfiguration.OriginalErase.Right"
        _path_order(86) = "ScanConfiguration.OriginalErase.Left"
        _path_order(87) = "ScanConfiguration.Bind.AutoInfo"
        _path_order(88) = "ScanConfiguration.Bind.Direction"
        _path_order(89) = "ScanConfiguration.BookCopy.Enable"
        _path_order(90) = "ScanConfiguration.BookCopy.BookCopyType"
        _path_order(91) = "ScanConfiguration.BookCopy.Bind"
        _path_order(92) = "PrintConfiguration.TextPrintInfo.Stamp.Enable"
        _path_order(93) = "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage"
        _path_order(94) = "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect"
        _path_order(95) = "PrintConfiguration.TextPrintInfo.Stamp.Type"
        _path_order(96) = "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID"
        _path_order(97) = "PrintConfiguration.TextPrintInfo.Stamp.Position"
        _path_order(98) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable"
        _path_order(99) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction"
        _path_order(100) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value"
        _path_order(101) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable"
        _path_order(102) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction"
        _path_order(103) = "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value"
        _path_order(104) = "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize"
        _path_order(105) = "PrintConfiguration.TextPrintInfo.Stamp.Color"
        _path_order(106) = "PrintConfiguration.TextPrintInfo.DateStamp.Enable"
        _path_order(107) = "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage"
        _path_order(108) = "PrintConfiguration.TextPrintInfo.DateStamp.DateType"
        _path_order(109) = "PrintConfiguration.TextPrintInfo.DateStamp.TimeType"
        _path_order(110) = "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint"
        _path_order(111) = "PrintConfiguration.TextPrintInfo.DateStamp.Position"
        _path_order(112) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable"
        _path_order(113) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction"
        _path_order(114) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value"
        _path_order(115) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable"
        _path_order(116) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction"
        _path_order(117) = "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value"
        _path_order(118) = "PrintConfiguration.TextPrintInfo.DateStamp.Color"
        _path_order(119) = "PrintConfiguration.TextPrintInfo.PageStamp.Enable"
        _path_order(120) = "PrintConfiguration.TextPrintInfo.PageStamp.Type"
        _path_order(121) = "PrintConfiguration.TextPrintInfo.PageStamp.StartPage"
        _path_order(122) = "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter"
        _path_order(123) = "PrintConfiguration.TextPrintInfo.PageStamp.Position"
        _path_order(124) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable"
        _path_order(125) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction"
        _path_order(126) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value"
        _path_order(127) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable"
        _path_order(128) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction"
        _path_order(129) = "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value"
        _path_order(130) = "PrintConfiguration.TextPrintInfo.PageStamp.Color"
        _path_order(131) = "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint"
        _path_order(132) = "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable"
        _path_order(133) = "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID"
        _path_order(134) = "SendConfiguration.NotificationMode.Notification"
        _path_order(135) = "SendConfiguration.NotificationMode.EmailMode.To"
        _path_order(136) = "SendConfiguration.EmailInfo.SubjectNo"
        _path_order(137) = "SendConfiguration.EmailInfo.ContentsNo"
        _path_order(138) = "FaxConfiguration.FaxSendMode.FCode"
        _path_order(139) = "FaxConfiguration.FaxSendMode.TxSUB"
        _path_order(140) = "FaxConfiguration.FaxSendMode.PasswordSend"
        _path_order(141) = "FaxConfiguration.FaxSendMode.TxPWD"
        _path_order(142) = "FaxConfiguration.FaxSendMode.Timer.Enable"
        _path_order(143) = "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour"
        _path_order(144) = "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute"
        _path_order(145) = "SendConfiguration.AddressInfo.WebDavMode.User"
        _path_order(146) = "SendConfiguration.AddressInfo.WebDavMode.Password"
        _path_order(147) = "SendConfiguration.AddressInfo.WebDavMode.Folder"
        _path_order(148) = "SendConfiguration.AddressInfo.WebDavMode.Address"
        _path_order(149) = "SendConfiguration.AddressInfo.WebDavMode.PortNo"
        _path_order(150) = "SendConfiguration.AddressInfo.WebDavMode.Proxy"
        _path_order(151) = "SendConfiguration.AddressInfo.WebDavMode.Ssl"
        ' listPath refers to the same array object; no copy is made.
        Dim listPath As String() = _path_order
        For i = 0 To listPath.Length - 1
            path = listPath(i)
            ' The value returned for each path is appended as it is. StringBuilder.Append adds
            ' nothing for Nothing, and the separating tab is still written, so the column count
            ' stays the same.
            sb.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, path))
            ' A tab goes between values but not after the last one, matching the header layout.
            If i <> listPath.Length - 1 Then sb.Append(vbTab)
        Next
        ' The row is returned without a line break at the end.
        Return sb.ToString()
    End Function

    Public Shared Function GetSmimePackageHeader() As String
        ' Header of the separate certificate export: four tab-separated columns that match the row
        ' from GetSmimePackageDataRecord.
        Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"
    End Function
    Public Function GetSmimePackageDataRecord() As String
        Dim certByte As Integer = 0
        ' The certificate is held as hexadecimal text in the send configuration's address info.
        Dim sCertDataHex As String = Me.SendConfiguration.AddressInfo.CertificationData
        ' When no certificate text is set the size stays 0; the text, Nothing or not, is still
        ' passed to the converter.
        If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
            ' Two hex digits make one byte, so the size is half the text length: 512 characters
            ' give 256. The "/" operator gives a Double and CInt rounds halves to even, so an odd
            ' length of 7 gives 3.5, which rounds to 4.
            certByte = CInt(sCertDataHex.Length / 2)
        End If
        ' The row starts with the literal "ProgramKey" as its address type. KeyNo is written as
        ' stored, not padded as DispKeyNo does, so "7" appears as "7".
        Return "ProgramKey" + vbTab + Me.KeyNo + vbTab + CStr(certByte) + vbTab + DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(sCertDataHex)
    End Function
End Class
End Namespace
