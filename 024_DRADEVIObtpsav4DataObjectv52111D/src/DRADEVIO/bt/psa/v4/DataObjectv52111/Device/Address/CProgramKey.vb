' Models one program key in a device's address settings: a key number, a name, on/off flags stored
' as text, and five nested configuration objects for job common, scan, print, send and fax
' settings. The constructor creates these objects, and SetDefault resets them in place. Callers
' read the edit flag through IsEntry, IsEdited, IsError and IsExist, and turn stored strings into
' enums through the WhatIsMy functions. For export, the shared constructor fills an ordered list
' of column names, and GetPackageHeader joins them with tabs. GetPackageDataRecord walks a
' parallel list of member paths in the same order to build the matching tab-separated row, and a
' separate pair of functions writes the S/MIME certificate header and row.
Imports DRADEVIO.bt.psa.v4.DataObjectv52111.Device.AdminInfo
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectv52111.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectv52111.Device.Common.CEnumDefine
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectv52111.Device.Address

    ''' <summary>
    ''' Program key オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ProgramKey")> _
    Public Class CProgramKey

#Region "メンバ変数"
        ''' <summary>
        ''' Backing store for KeyNo. DispKeyNo reads it directly and pads numeric values to
        ''' LENGTH_NUMBER digits, and SetDefault(True) clears it back to an empty string.
        ''' </summary>
        Private myKeyNo As String = String.Empty
        ''' <summary>
        ''' Cleared to an empty string by every SetDefault call, whatever the argument, so a content
        ''' reset also drops the key's name.
        ''' </summary>
        Private myName As String = String.Empty
        ''' <summary>
        ''' Has no initializer. The constructor sets it to REFERAUTHORITY_ON after SetDefault has
        ''' run, and SetDefault never touches it, so a reset keeps whatever on/off text was last
        ''' stored.
        ''' </summary>
        Private myReferAuthority As String
        ''' <summary>
        ''' Holds a Boolean as text. SetDefault assigns False, which VB converts to the string
        ''' "False", and IsEnableScanSetting converts it back with CBool.
        ''' </summary>
        Private myEnableScanSetting As String = String.Empty
        ''' <summary>
        ''' Same text-held Boolean as the scan flag. Equals compares both flags after ToLower, so
        ''' "True" and "true" count as equal there.
        ''' </summary>
        Private myEnableCommunicationSetting As String = String.Empty
        ''' <summary>
        ''' The five configuration objects are created in the constructor before SetDefault runs,
        ''' because SetDefault calls SetDefault on each of them and cannot work on Nothing.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration
        Private myScanConfiguration As CScanConfiguration
        Private myPrintConfiguration As CPrintConfiguration
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist all return False for
        ''' a fresh instance until a caller sets another state.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "定数定義"
        ''' <summary>
        ''' Width used by DispKeyNo. Padding only adds zeros on the left and never cuts, so a key
        ''' already longer than three digits is returned unchanged.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3   'Keyは3桁ナンバー指定固定のため
        ''' <summary>
        ''' IsEnableReferAuthority treats only this exact text as enabled. Any other value,
        ''' including "Off", an empty string or Nothing, reads as disabled.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"  'ReferAuthority On
        ''' <summary>
        ''' Written by the IsEnableReferAuthority setter when it receives False. The getter never
        ''' compares against it, so it only matters to code that reads ReferAuthority as text.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"  'ReferAuthority Off
#End Region

#Region "属性"

        ''' <summary>
        ''' Plain accessor serialized by XmlSerializer under the ProgramKey type. DispKeyNo is the
        ''' padded display form and carries XmlIgnore, so only this raw value is written to XML.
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
        ''' Name is compared case-sensitively by Equals and written in the second export column.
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
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when set through IsEnableReferAuthority,
        ''' but this setter accepts any text. Equals compares it with String.Equals, which is
        ''' ordinal and case-sensitive.
        ''' </summary>
        Public Property ReferAuthority() As String 'on / off
            Get
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>
        ''' Raw string kept for XML serialization. Code that needs a Boolean uses
        ''' IsEnableScanSetting, which parses this value with CBool.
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
        ''' Raw string form of the communication flag. IsEnableCommunicationSetting is the Boolean
        ''' view, and the export column EnableCommunicationSetting reads this member by path.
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
        ''' These setters replace the whole object, as Copy does with deep copies. Callers should
        ''' keep them non-Nothing, because SetDefault, Equals and Copy call members on each object
        ''' without a check.
        ''' </summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' ScanConfiguration supplies most of the export columns after the job common group, such
        ''' as the size, erase, PDF and OCR settings.
        ''' </summary>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' PrintConfiguration carries the stamp, date stamp, page stamp and header/footer settings
        ''' that the export writes under the Stamp_, DateStamp_, PageStamp_ and HeaderFooterStamp_
        ''' columns.
        ''' </summary>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' SendConfiguration is read by WhatIsMySendMode, WhatIsMySendGroup and
        ''' GetSmimePackageDataRecord, so these depend on it and its AddressInfo being present.
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' FaxConfiguration supplies NetworkFaxMode.Model for WhatIsMyTargetModel, as well as the
        ''' fax and Internet fax export columns.
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' Edit state read by IsEntry, IsEdited and IsError. SetDefault(True) resets it to
        ''' NotRegistered, while SetDefault(False) leaves it unchanged.
        ''' </summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region "プリセット値"

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Sub New()

            '-- 親クラス属性としてあらかじめインスタンス生成
            myJobCommonConfiguration = New CJobCommonConfiguration
            ' The first object created above and these four must all exist before SetDefault is
            ' called below. Moving that call above them would leave SetDefault calling methods on
            ' Nothing.
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            ' SetDefault(False) comes next and resets only content. KeyNo therefore keeps its
            ' empty initializer and EditFlag stays NotRegistered, giving a blank, unregistered
            ' key.
            myFaxConfiguration = New CFaxConfiguration

            '-- 初期化
            SetDefault(False)

            '-- 初期表示元の属性値
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' コピー コンストラクタ
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function Copy() As CProgramKey

            ' Starts from a fresh instance whose constructor has already built default child
            ' objects and set ReferAuthority to On. Every field is then overwritten below, so none
            ' of those defaults survive into the copy.
            Dim copyProgramKey As New CProgramKey

            With copyProgramKey
                ' The string fields are assigned by reference. This is harmless because .NET
                ' strings are immutable, so later edits to either instance replace the string
                ' rather than change it.
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                ' EditFlag is copied even though Equals ignores it, so a copy keeps the
                ' registration state of its source.
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Child objects are duplicated through their own Copy methods. Editing the copy's
                ' configuration therefore leaves this instance's configuration untouched, and
                ' Equals between the two still compares their contents.
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                ' Assigned last, replacing the On value the copy's constructor set, so an Off key
                ' stays Off in its copy.
                .ReferAuthority = Me.ReferAuthority
            End With

            Return copyProgramKey
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' 一致情報
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True : 一致、False : 不一致</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' Overloads Equals for CProgramKey only. The class overrides neither Object.Equals nor
            ' GetHashCode, so collections and Object.Equals still compare references. objInfo must
            ' not be Nothing, because its members are read without a check. EditFlag is not
            ' compared, so keys that differ only in edit state compare equal. Checking stops at
            ' the first mismatch.
            With objInfo
                ' KeyNo and Name use String.Equals, which is ordinal and case-sensitive: "Key1"
                ' and "key1" differ here.
                If Not Me.KeyNo.Equals(.KeyNo) Then
                    Return False
                End If

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                ' Both sides are lowered before comparing, so "True" and "TRUE" match. Both values
                ' must be non-Nothing for ToLower, which holds after SetDefault has stored
                ' "False".
                If Not Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then
                    Return False
                End If

                If Not Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) Then
                    Return False
                End If

                ' Each nested configuration decides equality with its own Equals, so the depth of
                ' the comparison depends on those types.
                If Not Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) Then
                    Return False
                End If

                If Not Me.ScanConfiguration.Equals(.ScanConfiguration) Then
                    Return False
                End If

                If Not Me.PrintConfiguration.Equals(.PrintConfiguration) Then
                    Return False
                End If

                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If

                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If

                ' Compared last and case-sensitively, so "On" and "on" are not equal here.
                If Not Me.ReferAuthority.Equals(.ReferAuthority) Then
                    Return False
                End If

            End With

            ' Reached only when all ten checks above have passed.
            Return True
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">
        ''' true:基本情報をクリアする
        ''' false:詳細情報のみクリアする
        ''' </param >
        ''--------------------------------------------------------------------------------
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True, the key number and edit state are cleared too, so the key looks
            ' unregistered. With False, as the constructor calls it, KeyNo and EditFlag survive,
            ' so a registered key can have its content reset in place.
            If _DoInit Then
                myKeyNo = String.Empty
                ' NotRegistered makes IsEntry, IsEdited, IsError and IsExist all return False
                ' until a caller sets a new state.
                myEditFlag = EEditFlag.NotRegistered
            End If

            'myReferAuthority 以外の項目を初期化
            myName = String.Empty
            ' The Boolean False is converted to the string "False". Afterwards IsEnableScanSetting
            ' and IsEnableCommunicationSetting read False, and CBool has text it can parse.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' Resets the existing child objects in place instead of replacing them, so any
            ' reference a caller holds to one of them also sees the defaults.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()
        End Sub

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Keyナンバーのゼロ埋め加工プロパティ
        ''' </summary>
        ''' <value>表示用KeyNo</value>
        ''' <returns>設定されているプロパティ値</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        <XmlIgnore()> Public ReadOnly Property DispKeyNo() As String
            Get
                ' Starts empty, so a non-numeric or empty KeyNo yields an empty string rather than
                ' the raw text.
                Dim myKey As String = String.Empty

                ' Examples: KeyNo "7" gives "007", "42" gives "042", "123" stays "123", "1234"
                ' stays "1234", and "abc" or an empty key gives an empty result.
                If IsNumeric(myKeyNo) Then
                    myKey = myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If

                ' This value is for display only. The export row and the S/MIME row both use KeyNo
                ' as stored, without padding.
                Return myKey
            End Get
        End Property

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Autoring、ObjectPort標準RW
        ''' Communication有効/無効
        ''' </summary>
        ''' <value>有効の場合True、無効の場合False</value>
        ''' <returns>有効の場合True、無効の場合False</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        <XmlIgnore()> Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool parses the stored text. It accepts "True" or "False" in any case, and
                ' numeric text where zero means False and any other number means True. Text it
                ' cannot parse raises InvalidCastException, so the field must hold one of these
                ' forms.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as "True" or "False" through implicit conversion, which is
                ' the form the getter and Equals expect.
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Autoring、ObjectPort標準RW
        ''' Scan有効/無効
        ''' </summary>
        ''' <value>有効の場合True、無効の場合False</value>
        ''' <returns>有効の場合True、無効の場合False</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        <XmlIgnore()> Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same CBool parsing as the communication flag. A fresh instance reads False
                ' because the constructor's SetDefault call stored "False".
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", keeping the text field in the form the getter and
                ' Equals expect.
                myEnableScanSetting = value
            End Set
        End Property

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキー登録状態確認処理
        ''' </summary>
        ''' <returns>登録・編集済・追加ならTrue。それ以外は(削除・未登録)はFalse</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as present, and Deleted and NotRegistered do
            ' not. OnError and OnErrorDuplicate match no Case, fall through to End Function and
            ' return the Boolean default False, so IsExist adds IsError to include them.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                ' Deleted counts as absent here, although IsEdited reports it as edited, because
                ' the deletion still has to be carried out.
                Case EEditFlag.Deleted, EEditFlag.NotRegistered
                    Return False
            End Select
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキー編集状態確認処理
        ''' </summary>
        ''' <returns>編集済・追加・削除ならTrue。それ以外はFalse</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            ' True for states that differ from what is already registered: Modified, Appended and
            ' Deleted. Registered, NotRegistered and the two error states give False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキーエラー中判定処理
        ''' </summary>
        ''' <returns>エラー中ならTrue。それ以外はFalse</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as error states. IsEntry returns False for
            ' both of them.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Flag変数を位置づけて存在チェック
        ''' </summary>
        ''' <returns>
        ''' True : 存在
        ''' False : 不存在
        ''' </returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsExist() As Boolean
            ' A key exists when it is registered, modified, appended or in an error state. Only
            ' Deleted and NotRegistered give False. VB's Or evaluates both sides, which is
            ' harmless here because both calls only read myEditFlag.
            Return (IsEntry() Or IsError())
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Refer authority有効/無効
        ''' </summary>
        ''' <value>
        ''' Refer authority有効を ture
        ''' Refer authority無効を flase
        ''' </value>
        ''' <returns>
        ''' Refer authority有効確認
        ''' </returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        <XmlIgnore()> Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Only the exact text REFERAUTHORITY_ON reads as True. "Off", an empty string and
                ' Nothing all read as False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so after any set through this property
                ' the getter and ReferAuthority agree.
                If value Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' SendMode判別プロパティ
        ''' </summary>
        ''' <returns>設定されているSendMode</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function WhatIsMySendMode() As SendModeType
            ' Left at the enum's zero value and returned only when the stored SendMode matches
            ' none of the cases below.
            Dim myType As SendModeType
            ' Maps the stored text by exact match against these literals. A value spelled any
            ' other way falls through to the zero value at the end.
            Select Case mySendConfiguration.AddressInfo.SendMode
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
                ' "None" and an empty string give different results: "None" is an explicit choice,
                ' while "" maps to NotRegistered. VB string comparison treats Nothing as equal to
                ' "", so an unset SendMode also yields NotRegistered.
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
            ' Reached only for unrecognized text, and returns the default SendModeType.
            Return myType
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Send Groupの判別プロパティ
        ''' </summary>
        ''' <returns>スキャングループ</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only "Scan" and "Fax" are recognized. Every other value, including an empty one,
            ' gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Send Group判定プロパティ
        ''' </summary>
        ''' <returns>設定されているSendGroup</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsSendGroupScan() As Boolean
            ' Wrapper over WhatIsMySendGroup, so it follows the same exact-text rule: Fax and
            ' DoNotCare both give False.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Send Group判定プロパティ
        ''' </summary>
        ''' <returns>設定されているSendGroup</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function IsSendGroupFax() As Boolean
            ' Wrapper over WhatIsMySendGroup: only the text "Fax" gives True, and Scan or
            ' DoNotCare give False.
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' Target Model判定プロパティ
        ''' </summary>
        ''' <returns>設定されているTarget Model</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Returns the enum's zero value when Model is neither "Monochrome" nor "Color", just
            ' as WhatIsMySendMode does for unknown send modes.
            Dim myType As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
            Return myType
        End Function

#End Region

#Region "CSV保存処理"

        ''' <summary>
        ''' Ordered column names for the exported package data. The shared constructor fills it
        ''' once, and only GetPackageHeader reads it. Position n here names the value that
        ''' GetPackageDataRecord writes at position n, so both lists must change together.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Runs once before the class is first used, so the list is complete before
        ''' GetPackageHeader can read it.
        ''' </summary>
        Shared Sub New()
            ''----------------------------------
            '' Key Sheetから
            ''----------------------------------
            m_PackageDataName.Add("ProgramKeyNo")
            ' Header names are labels, not member paths. "ProgramKeyNo" at the first position
            ' pairs with the KeyNo path in GetPackageDataRecord.
            m_PackageDataName.Add("Name")
            '変更の要注意！！プロパティが変わったら必ず個所修正！！ようはメモリー量削減のため
            'ソートテーブル（メモリー量膨大・・・あまり意味なし）廃止！！
            m_PackageDataName.Add("SendGroup")
            ' SendMode's column carries the same AddressInfo.SendMode text that WhatIsMySendMode
            ' maps to an enum.
            m_PackageDataName.Add("SendMode")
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
            ' The address columns that follow cover fax number, Internet fax, SIP fax and IP
            ' address fax, each matched by position to the paths under AddressInfo.
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            ' Column for AddressInfo.SmimeData. The certificate itself is exported separately
            ' through GetSmimePackageDataRecord.
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            ' Pairs with FaxConfiguration.NetworkFaxMode.Model, the value WhatIsMyTargetModel
            ' reads.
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
            ' Column pair for the two enable flags, matched by position to the EnableScanSetting
            ' and EnableCommunicationSetting paths.
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")

            ' From here the columns follow the job common, scan, print, notification and fax send
            ' paths, in the same order as backDataList.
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

            ' The stamp groups each list enable, position and adjustment columns in the same
            ' sequence as their PrintConfiguration.TextPrintInfo paths.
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

            ' Notification and e-mail info columns come before the fax send columns, matching the
            ' order of the SendConfiguration and FaxConfiguration.FaxSendMode paths.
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

            '----------------------------------------------------
            ' 2010/10/05 CSV拡張機能　WebDAV追加 対応１　ここから
            '----------------------------------------------------
            m_PackageDataName.Add("WebDavUser")
            ' The WebDAV columns follow the fax send columns in both lists. Later columns are
            ' appended at the end, so the positions of existing columns stay the same for readers
            ' of older rows.
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")

            '----------------------------------------------------
            ' 2010/10/05 CSV拡張機能　WebDAV追加 対応１　ここまで
            '----------------------------------------------------
            '2013/01/07 Color-PDF/A & Compact-PDF BTS6100 Start
            m_PackageDataName.Add("Compression_JpegColor")
            ' Pairs with the Internet fax JPEG compression paths, added after the WebDAV block at
            ' the same position in both lists.
            m_PackageDataName.Add("Compression_JpegGray")
            '2013/01/07 Color-PDF/A & Compact-PDF BTS6100 END
            '2013/02/05 B/W Density地汚れ加工　V1.2
            m_PackageDataName.Add("GroundAdjustmentMode")
            '2013/02/05 B/W Density地汚れ加工　V1.2
            '2013/03/08 page unit
            m_PackageDataName.Add("PageUnit")
            '2013/03/08 page unit
            '2013.11.14 ProgramKey Update Start
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")
            ' The searchable PDF and Office Open XML columns pair with the
            ' ScanConfiguration.SearchablePdf and ScanConfiguration.OfficeOpenXml paths, in the
            ' same order.
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            m_PackageDataName.Add("PDF_A")
            m_PackageDataName.Add("LinearizedPdf")
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            m_PackageDataName.Add("WhitePaperRemoval")
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            '2013.11.14 ProgramKey Update End
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            ' Last column. GetPackageHeader writes it without a trailing tab.
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")

        End Sub

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキーのパッケージデータのヘッダを出力する
        ''' </summary>
        ''' <returns>フォーマット済の文字列</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs. The shared constructor fills the list, so it is never
            ' empty when this runs.
            Dim titleStr As New StringBuilder
            ' Loops only to Count - 2, so every name except the last gets a following tab. For
            ' example, ProgramKeyNo, Name and SendGroup give
            ' "ProgramKeyNo<tab>Name<tab>SendGroup".
            For Count As Integer = 0 To (m_PackageDataName.Count - 2)
                titleStr.Append(m_PackageDataName(Count) & vbTab)
            Next

            ' The last name is appended alone, so the header has no trailing separator, just like
            ' the data row.
            titleStr.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return titleStr.ToString
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキーのパッケージデータのデータを出力する
        ''' </summary>
        ''' <returns>パッケージデータ</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function GetPackageDataRecord() As String
            Dim txt As String
            ' Dotted member paths resolved against this object, one per column, in exactly the
            ' order of m_PackageDataName. A path added or moved here without the same change there
            ' shifts every later value under the wrong header.
            Dim backDataList() As String = { _
                     "KeyNo", _
                     "Name", _
                     "SendConfiguration.SendGroup", _
                     "SendConfiguration.AddressInfo.SendMode", _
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
                     "ScanConfiguration.OfficeOpenXml.OutputType" _
            }
            ' Row text is built in a StringBuilder, because the row has one append per path plus
            ' the separators.
            Dim packageStr As New StringBuilder
            ' Each path is passed, with this instance, to CDataUtility.GetValueByPath, and the
            ' result is appended in list order.
            For Count As Integer = 0 To backDataList.Length - 1
                txt = backDataList(Count)
                packageStr.Append(CDataUtility.GetValueByPath(Me, txt))
                ' A tab follows every value except the last, matching the header layout, so the
                ' row splits into as many fields as there are paths.
                If Count <> backDataList.Length - 1 Then
                    packageStr.Append(vbTab)
                End If
            Next

            Return packageStr.ToString
        End Function

        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキーのS/MIMEパッケージデータのヘッダを出力する
        ''' </summary>
        ''' <returns>フォーマット済の文字列</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated columns, matching the four fields GetSmimePackageDataRecord
            ' writes in the same order.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function
        ''--------------------------------------------------------------------------------
        ''' <summary>
        ''' プログラムキーのS/MIMEパッケージデータのデータを出力する
        ''' </summary>
        ''' <returns>パッケージデータ</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------------------------
        Public Function GetSmimePackageDataRecord() As String
            Dim backData As String
            ' Stays 0 when there is no certificate data.
            Dim certDataBin As Integer = 0

            backData = Me.SendConfiguration.AddressInfo.CertificationData
            ' The length is taken only when the data is not Nothing, so an absent certificate
            ' gives a size of 0.
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' CertificationData is hex text with two characters per byte, so half its length
                ' is the byte count: "0A1B2C" gives 3. Convert.ToInt32 rounds a half to the
                ' nearest even number, so an odd length such as 7 gives 4.
                certDataBin = Convert.ToInt32(backData.Length / 2)
            End If

            ' Row layout: the fixed address type "ProgramKey", the key number as stored (not
            ' DispKeyNo), the byte count, and the certificate data after
            ' CDataUtility.ConvertHexDataToMimeData.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & certDataBin & vbTab & CDataUtility.ConvertHexDataToMimeData(backData)
        End Function

#End Region

    End Class

End Namespace
