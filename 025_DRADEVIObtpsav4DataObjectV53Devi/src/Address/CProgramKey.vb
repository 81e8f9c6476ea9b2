' Holds one program key address entry: its number, name, reference authority, two update flags,
' the job, scan, print, send and fax configuration objects, and an edit state, and it is
' serialized to XML under the type name ProgramKey. The constructor creates the five configuration
' objects before calling SetDefault, because SetDefault resets each of them in place and would
' fail on an uncreated one. The edit state alone drives IsEntry, IsEdited, IsError and IsExist.
' Package export pairs the column names that the shared constructor loads with the property paths
' read in GetPackageDataRecord, position by position. A separate header and record pair writes the
' S/MIME certificate line.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace Address

    ''' <summary>プログラムキーアドレス単体取得クラス</summary>
    ''' <remarks>1件分の情報を保持するクラス</remarks>
    <XmlTypeAttribute(TypeName:="ProgramKey")> _
    Public Class CProgramKey

        ' -------------------------------------------------------------------------
        ' 1. 変数定義
        ' -------------------------------------------------------------------------
        Private myKeyNo As String                                                           ' 番号
        ''' <summary>
        ''' SetDefault clears this to an empty string whether or not _DoInit is set, so a reset
        ''' entry keeps its number but loses its name.
        ''' </summary>
        Private myName As String                                                            ' アドレス帳名称
        ''' <summary>
        ''' Holds the text of REFERAUTHORITY_ON or REFERAUTHORITY_OFF. The constructor starts it at
        ''' On, and SetDefault leaves it alone.
        ''' </summary>
        Private myReferAuthority As String                                                  '参照権限
        ''' <summary>
        ''' Holds a Boolean in string form, "False" after construction because SetDefault writes
        ''' CStr(False). IsEnableScanSetting parses it back with CBool.
        ''' </summary>
        Private myEnableScanSetting As String                                               ' スキャン設定を更新するかフラグ
        ''' <summary>
        ''' Same string-as-Boolean form as the scan flag. IsEnableCommunicationSetting reads and
        ''' writes it.
        ''' </summary>
        Private myEnableCommunicationSetting As String                                      ' 通信設定を更新するかフラグ
        ''' <summary>
        ''' This and the next four configuration objects are created in the constructor. Copy copies
        ''' them through their own Copy, Equals compares them through their own Equals, and
        ''' SetDefault resets them in place.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration                         ' 読取り時の共通設定クラス
        Private myScanConfiguration As CScanConfiguration                                   ' 読取り時の固有設定クラス
        Private myPrintConfiguration As CPrintConfiguration                                 ' 送り先に出力するときの設定クラス
        Private mySendConfiguration As CSendConfiguration                                   ' 送り先設定クラス
        Private myFaxConfiguration As CFaxConfiguration                                     'Fax送信設定クラス
        ''' <summary>
        ''' The state that IsEntry, IsEdited and IsError classify. SetDefault resets it only when
        ''' _DoInit is True.
        ''' </summary>
        Private myEditFlag As EEditFlag                                                     ' 新規追加、変更、削除等を判別する情報を保持
        ''' <summary>
        ''' Created after SetDefault in the constructor and never touched by SetDefault, so a reset
        ''' keeps the reference licence settings.
        ''' </summary>
        Private myReferLicence As CReferLicence                                             '参照権限クラス

        ' -------------------------------------------------------------------------
        ' 2. 定数定義
        ' -------------------------------------------------------------------------
        Public Const LENGTH_NUMBER As Integer = 3

        '参照権限定数
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' <summary>
        ''' IsEnableReferAuthority writes this text when set to False. Its getter returns True only
        ''' for a value equal to REFERAUTHORITY_ON, so any other text reads as False.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"

        ' ---------------------------------------------------------------------
        ' プロパティ定義
        ' ---------------------------------------------------------------------
        ''' <summary>番号を取得または設定します</summary>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                ' Stored as given with no padding or check. DispKeyNo pads it for display only,
                ' and the package record writes it unchanged.
                myKeyNo = value
            End Set
        End Property

        ''' <summary>プログラムキーアドレス帳名称を取得・設定する</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>参照権限(On/Off)を取得または設定します</summary>
        Public Property ReferAuthority() As String
            Get
                Return myReferAuthority
            End Get
            Set(ByVal value As String)
                myReferAuthority = value
            End Set
        End Property

        ''' <summary>スキャン設定を更新するかフラグを取得・設定する</summary>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                ' Stored as raw text. IsEnableScanSetting later converts it with CBool, so the
                ' text has to be one CBool accepts, such as True or False, or that getter throws
                ' an InvalidCastException.
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>通信設定を更新するかフラグを取得・設定する</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                ' Same rule as EnableScanSetting: IsEnableCommunicationSetting converts this text
                ' with CBool.
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>カラー設定・画像調整を取得または設定します</summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                ' Copy, Equals and SetDefault all call members on this object, so it must not be
                ' Nothing when they run.
                myJobCommonConfiguration = value
            End Set
        End Property

        ''' <summary>スキャン設定を取得または設定します</summary>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        ''' <summary>文字列印字設定を取得または設定します</summary>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>送り先設定を取得または設定します</summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>Fax送信設定を取得または設定します</summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>EditFlagを取得または設定します(新規追加/変更/削除/他)</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                ' Assigning a value here changes what IsEntry, IsEdited, IsError and IsExist
                ' report. No other field affects them.
                myEditFlag = value
            End Set
        End Property

        ''' <summary>参照権限クラスを取得または設定します</summary>
        Public Property ReferLicence() As CReferLicence
            Set(ByVal _value As CReferLicence)
                ' Copy assigns a copy from ReferLicence.Copy here, and Equals compares the held
                ' object through its own Equals.
                myReferLicence = _value
            End Set
            Get
                Return myReferLicence
            End Get
        End Property

        ' ---------------------------------------------------------------------
        ' コンストラクタ
        ' ---------------------------------------------------------------------
        ''' <summary>CProgramKeyコンストラクタ</summary>
        Public Sub New()

            ' These empty strings are interim values. SetDefault(False) below overwrites the name
            ' and both flags, so only myKeyNo keeps its empty value after construction.
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""

            ' The five configuration objects must exist before SetDefault runs, because SetDefault
            ' calls SetDefault on each of them.
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            ' NotRegistered belongs to none of the sets checked by IsEntry, IsEdited or IsError,
            ' so a fresh entry reports False from all three and from IsExist.
            myEditFlag = EEditFlag.NotRegistered

            ' With False, SetDefault leaves the number and the edit state as set just above, and
            ' it sets both update flags to "False" and resets each configuration.
            SetDefault(False)

            ' Created after SetDefault, which never touches it, so its defaults come only from the
            ' CReferLicence constructor.
            myReferLicence = New CReferLicence
            myReferAuthority = REFERAUTHORITY_ON

        End Sub


        ' -------------------------------------------------------------------------
        ' 処理名　：データクラスコピー
        ' 関数名　：Copy
        ' 戻り値　：CProgramKey項目クラス
        ' 機能説明：自分自身の情報を他のCProgramKeyクラスへコピーするのに使用します
        ' 備考　　：
        ' -------------------------------------------------------------------------
        Public Function Copy() As CProgramKey

            ' プログラムKEY送信クラスを生成
            Dim _obj As New CProgramKey

            ' 作成したオブジェクトに自分の情報をコピーする
            With _obj
                ' 各情報をコピーする
                .KeyNo = KeyNo
                ' Strings and the EEditFlag value are assigned directly. Because strings are
                ' immutable, sharing them between the original and the copy cannot link the two.
                .Name = Name
                .EditFlag = EditFlag
                .EnableScanSetting = EnableScanSetting
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' Each configuration is duplicated through its own Copy rather than shared by
                ' reference, so editing the copy's configuration objects cannot change this
                ' entry's objects.
                .JobCommonConfiguration = JobCommonConfiguration.Copy()
                .ScanConfiguration = ScanConfiguration.Copy()
                .PrintConfiguration = PrintConfiguration.Copy()
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
                ' ReferLicence is duplicated the same way, and ReferAuthority is copied as plain
                ' text on the next line. The copy's constructor values for both are replaced.
                .ReferLicence = ReferLicence.Copy()
                .ReferAuthority = ReferAuthority
            End With

            ' 項目クラスを返却する
            Return _obj

        End Function

        ' -------------------------------------------------------------------------
        ' 処理名　：同じ内容かどうかチェック
        ' 関数名　：Equals
        ' 戻り値　：True  = 渡されたオブジェクトは同じ内容である
        '　　　　　False = 渡されたオブジェクトは異なる内容である
        ' 機能説明：渡されたオブジェクトの自分の持つ情報が同じかを調べる
        ' 備考　　：
        ' -------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Checks fields in a fixed order and returns False at the first difference. objInfo
            ' must not be Nothing, and because the method is declared Overloads, a call whose
            ' argument is typed Object still reaches the inherited Object.Equals.
            With objInfo
                ' KeyNo
                '   番号が異なる
                If Not KeyNo.Equals(.KeyNo) Then
                    Return False
                End If

                ' Name
                '   アドレスリスト名称が異なる
                If Not Name.Equals(.Name) Then
                    ' KeyNo and Name are compared exactly, case included, so "Key" and "key" count
                    ' as different names.
                    Return False
                End If

                ' EnableScanSetting
                '   スキャン設定を更新するかフラグが異なる
                If Not EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower) Then
                    ' The two update flags are compared after ToLower, so "False" and "false"
                    ' match, which suits values written by CStr or received in another casing.
                    Return False
                End If

                ' EnableCommunicationSetting
                '   通信設定を更新するかフラグが異なる
                If Not EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower) Then
                    ' Same case-insensitive rule as the scan flag. Both sides must hold a string,
                    ' because ToLower is called on each.
                    Return False
                End If

                ' JobCommonConfiguration
                '   カラー設定・画像調整が異なる
                If Not JobCommonConfiguration.Equals(.JobCommonConfiguration) Then
                    ' The comparison is delegated to the configuration object's own Equals
                    ' overload. This method does not define what counts as equal there.
                    Return False
                End If

                ' ScanConfiguration
                'スキャン設定が異なる
                If Not ScanConfiguration.Equals(.ScanConfiguration) Then
                    Return False
                End If

                ' PrintConfiguration
                '   文字列印字設定が異なる
                If Not PrintConfiguration.Equals(.PrintConfiguration) Then
                    Return False
                End If

                ' SendConfiguration
                '   送り先情報が異なる
                If Not SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If

                ' FaxConfiguration
                '   Fax送信設定が異なる
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If

                ' ReferLicence 
                '   参照権限クラスが異なる
                If Not ReferLicence.Equals(.ReferLicence) Then
                    ' Reference licence settings are compared by CReferLicence's own Equals, like
                    ' the configurations above.
                    Return False
                End If

                ' ReferAuthority 
                '   参照権限(On/Off)が異なる
                If Not ReferAuthority.Equals(.ReferAuthority) Then
                    ' ReferAuthority is compared with exact case, so "On" and "on" differ here,
                    ' unlike the two update flags.
                    Return False
                End If

            End With

            ' Reached only when every check passes. EditFlag is never compared, so a Registered
            ' entry and a Modified entry with the same content return True.
            Return True

        End Function

        ' ----------------------------------------------------------------------
        ' メソッド定義
        ' ----------------------------------------------------------------------
        ''' <summary>既定値初期処理を実行する</summary>
        ''' <param name="_DoInit">番号,EditFlagを初期化するかしないか</param>
        ''' <remarks>既定値初期処理を実行する</remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' True also clears the number and returns the edit state to NotRegistered. False keeps
            ' both, so an entry can be blanked while keeping its number and edit state.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            'OnOff
            myName = ""
            ' The flags are stored as CStr(False), "False", so the CBool getters and the
            ' case-insensitive Equals accept them.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)

            ' Resets the five configuration objects in place rather than replacing them, so a
            ' caller holding a reference to one sees the reset values. ReferLicence and
            ' ReferAuthority are not reset here.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()

        End Sub

        ''' <summary>表示用の番号を取得する</summary>
        ''' <returns>表示用の番号</returns>
        ''' <remarks>番号を３桁にゼロパディングして返す。数値でない場合は空文字を返す</remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Example: KeyNo "5" passes IsNumeric and pads to "005", "42" becomes "042", and
                ' "1234" stays "1234" because PadLeft never shortens. An empty or non-numeric
                ' number gives an empty string.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If

            End Get
        End Property

        ''' <summary>通信設定を更新するかフラグを取得・設定する</summary>
        ''' <returns>通信設定を更新するかどうか</returns>
        <XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' Parses the stored text with CBool, so "True" or "true" gives True and "False"
                ' gives False. Text CBool cannot convert makes this getter throw.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which keeps the stored text in a form the getter and
                ' Equals handle.
                myEnableCommunicationSetting = CStr(value)
            End Set
        End Property

        ''' <summary>スキャン設定を更新するかフラグを取得・設定する</summary>
        ''' <returns>スキャン設定を更新するかどうか</returns>
        <XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Same CBool conversion as IsEnableCommunicationSetting, applied to the scan flag
                ' text.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal _value As Boolean)
                ' Writes CStr of the Boolean, so the scan flag becomes "True" or "False".
                myEnableScanSetting = CStr(_value)
            End Set
        End Property

        ''' <summary>EditFlagが有効なキーかどうかを確認する</summary>
        ''' <returns>True:新規追加、変更、登録済みである<br/>
        '''          False:新規追加、変更、登録済みでない</returns>
        ''' <remarks>新規追加、変更、登録済みとなっていればTrueをそうでない場合Falseを返す</remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry and Deleted does not, so this reports slots that hold
            ' a live address after the pending edits.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>EditFlagが編集済みかどうかを確認する</summary>
        ''' <returns>True:新規追加、変更、削除である<br/>
        '''          False:新規追加、変更、削除でない</returns>
        ''' <remarks>新規追加、変更、削除ならTrue、それ以外の場合にFalseを返す</remarks>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry in both directions: Deleted counts as edited, and Registered
            ' does not, because it carries no pending change.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>EditFlagがエラーかどうかを確認する</summary>
        ''' <returns>True:エラーである<br/>
        '''          False:エラーでない</returns>
        ''' <remarks>エラーならTrue、それ以外の場合にFalseを返す</remarks>
        Public Function IsError() As Boolean
            ' Both the general error state and the duplicate error state count as errors.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>有効なキーかどうかを確認する</summary>
        ''' <returns>True:存在<br/>
        '''          False:存在しない</returns>
        ''' <remarks>キーに値が設定されていると判断できればTrue、それ以外の場合にFalseを返す</remarks>
        Public Function IsExist() As Boolean
            ' Example: Registered gives True through IsEntry, OnErrorDuplicate gives True through
            ' IsError, and Deleted or NotRegistered fails both checks and gives False. Or
            ' evaluates both calls, which only read the flag.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary> 参照権限(On)を許可するかフラグを取得・設定する </summary>
        ''' <returns>参照権限(On)を許可するか</returns>
        <XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Only an exact match with REFERAUTHORITY_ON gives True, so text such as "Off" or
                ' an empty string gives False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores one of the two constants, so values written through this property always
                ' match what the getter and Equals expect.
                If value Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property


        ''' <summary>設定されている送信モードを返す</summary>
        ''' <returns>設定されている送信モード</returns>
        Public Function WhatIsMySendMode() As SendModeType
            ' Maps the send mode text held in the send configuration's address information onto
            ' SendModeType, case by case.
            Select Case (Me.mySendConfiguration.AddressInfo.SendMode)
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
                ' An empty mode maps to NotRegistered, which is distinct from the explicit text
                ' "None" that maps to SendModeType.None.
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

        ''' <summary>設定されている送信Groupを返す</summary>
        ''' <returns>設定されている送信Group</returns>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Reads the group text from the send configuration. Any value other than "Scan" or
            ' "Fax", the empty string included, falls through to DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>自分の宛先タイプは、Scan宛先かを返す</summary>
        ''' <returns>True: Scan宛先<br/>
        '''          False:それ以外</returns>
        Public Function IsSendGroupScan() As Boolean
            ' Compares against the mapped group, so this is True only when the group text is
            ' exactly "Scan".
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>自分の宛先タイプは、Fax宛先かを返す</summary>
        ''' <returns>True: Fax宛先<br/>
        '''          False:それ以外</returns>
        Public Function IsSendGroupFax() As Boolean
            ' True only when the group text maps to SendGroupType.Fax, that is, when it is exactly
            ' "Fax".
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>設定されているTargetModelを返す</summary>
        ''' <returns>設定されているTargetModel</returns>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Maps the network fax model text held in the fax configuration onto TargetModelType
            ' for "Monochrome" and "Color".
            Select Case (Me.myFaxConfiguration.NetworkFaxMode.Model)
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

        '---------------------------------------
        'パッケージを提供する
        'xxxPackageHeaderとxxxPackageDataRecordを
        'フィールドが同じであることに留意すること
        '---------------------------------------
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Runs once, before the type is first used, so GetPackageHeader always finds the
        ''' collection filled. The order of the Add calls is the column order of the header line.
        ''' </summary>
        Shared Sub New()
            ' Each name here must sit at the same position as its property path in
            ' GetPackageDataRecord, because the two lines are matched column by column: the first
            ' column labels KeyNo, the second Name, the third SendConfiguration.SendGroup.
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
            '5.3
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
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")

        End Sub

        ''' <summary>プログラムキーアドレスのパッケージ用ヘッダを取得する</summary>
        ''' <returns>文字列</returns>
        ''' <remarks>カラム1(タブ)カラム2(タブ)カラム3 ・・・ の形式</remarks>
        Public Shared Function GetPackageHeader() As String
            ' Builds one tab-separated line from the shared column names, with no trailing tab.
            Dim _builder As New StringBuilder()

            ' Appends every name except the last with a tab after it. Example: for names A, B and
            ' C this appends "A" tab and "B" tab.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                _builder.Append(m_PackageDataName(i) & vbTab)
            Next
            ' The last name is added without a tab, giving "A" tab "B" tab "C". The shared
            ' constructor fills the collection, so index Count - 1 exists.
            _builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            ' The result has one tab fewer than the number of names, the same shape as the line
            ' GetPackageDataRecord builds.
            Return _builder.ToString()
        End Function

        ''' <summary>パッケージ出力用のレコードデータを取得する</summary>
        ''' <returns>パッケージ出力用の文字列データ</returns>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-separated line of this entry's values in header column order.
            Dim _builder As New StringBuilder()
            Dim _propertyName As String
            ' Dotted paths start at this object and walk the nested configuration properties. Each
            ' path's position must equal the position of its column name in the shared
            ' constructor, so adding a column means adding a path at the same position in both
            ' lists.
            Dim _propertyList As String() = { _
            "KeyNo", "Name", "SendConfiguration.SendGroup", "SendConfiguration.AddressInfo.SendMode", _
            "ReferLicence.UseReferLicence", "ReferLicence.ReferPossibleLevel", _
                          "ReferLicence.ReferGroupNo", "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                          "SendConfiguration.AddressInfo.FtpServerMode.User", "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                          "SendConfiguration.AddressInfo.FtpServerMode.Folder", "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                          "SendConfiguration.AddressInfo.FtpServerMode.PortNo", "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                          "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                          "SendConfiguration.AddressInfo.SmbMode.Host", "SendConfiguration.AddressInfo.SmbMode.User", _
                          "SendConfiguration.AddressInfo.SmbMode.Password", "SendConfiguration.AddressInfo.SmbMode.Folder", _
                          "SendConfiguration.AddressInfo.BoxMode.Name", "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                          "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                          "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                          "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", "SendConfiguration.AddressInfo.AbbrNo", _
                          "SendConfiguration.AddressInfo.GroupAbbrNo", "SendConfiguration.AddressInfo.SmimeData", _
                          "FaxConfiguration.FaxCommonMode.FaxCapability", "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                          "FaxConfiguration.FaxCommonMode.CommLine.CommLine", "FaxConfiguration.FaxCommonMode.Overseas", _
                          "FaxConfiguration.FaxCommonMode.Ecm", "FaxConfiguration.FaxCommonMode.V34Modem", _
                          "FaxConfiguration.FaxCommonMode.Check", "FaxConfiguration.NetworkFaxMode.Model", _
                          "FaxConfiguration.IfaxMode.Capability.IfaxCapability", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                          "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                          "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                          "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                          "FaxConfiguration.IfaxMode.Capability.Compression.Mh", "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                          "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", "EnableScanSetting", _
                          "EnableCommunicationSetting", "JobCommonConfiguration.JobInfo.JobName", _
                          "JobCommonConfiguration.ColorInfo.AutoInfo", "JobCommonConfiguration.ColorInfo.Mode", _
                          "JobCommonConfiguration.ImageAdjust.AutoExpo", "JobCommonConfiguration.ImageAdjust.Brightness", _
                          "JobCommonConfiguration.ImageAdjust.Density", "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
                          "JobCommonConfiguration.ImageAdjust.BackGroundDensity", "ScanConfiguration.DuplexMode", _
                          "ScanConfiguration.CoverAndDuplex", "ScanConfiguration.DividedReading", _
                          "ScanConfiguration.Thick", "ScanConfiguration.NoImageAreaErase", _
                          "ScanConfiguration.FullRangeImage", "ScanConfiguration.DoneStamp", _
                          "ScanConfiguration.OriginalOrientation.Direction", "ScanConfiguration.OriginalImage.Type", _
                          "ScanConfiguration.OriginalSize.AutoInfo", "ScanConfiguration.OriginalSize.SizeCode", _
                          "ScanConfiguration.OriginalSize.Dimension.X", "ScanConfiguration.OriginalSize.Dimension.Y", _
                          "ScanConfiguration.OriginalSize.FeedDirection", "ScanConfiguration.SpecialOriginModeType", _
                          "ScanConfiguration.Resolution.Type", "ScanConfiguration.FileFormat", _
                          "ScanConfiguration.PdfMergeType", "ScanConfiguration.OutputPageMode", _
                          "ScanConfiguration.Zoom.AutoInfo", "ScanConfiguration.Zoom.XYZoom.X", _
                          "ScanConfiguration.Zoom.XYZoom.Y", "ScanConfiguration.OriginalErase.FrameErase", _
                          "ScanConfiguration.OriginalErase.Center", "ScanConfiguration.OriginalErase.Top", _
                          "ScanConfiguration.OriginalErase.Bottom", "ScanConfiguration.OriginalErase.Right", _
                          "ScanConfiguration.OriginalErase.Left", "ScanConfiguration.Bind.AutoInfo", _
                          "ScanConfiguration.Bind.Direction", "ScanConfiguration.BookCopy.Enable", _
                          "ScanConfiguration.BookCopy.BookCopyType", "ScanConfiguration.BookCopy.Bind", _
                          "PrintConfiguration.TextPrintInfo.Stamp.Enable", "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
                          "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", "PrintConfiguration.TextPrintInfo.Stamp.Type", _
                          "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", "PrintConfiguration.TextPrintInfo.Stamp.Position", _
                          "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
                          "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
                          "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
                          "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.DateType", "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
                          "PrintConfiguration.TextPrintInfo.DateStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.Type", "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
                          "PrintConfiguration.TextPrintInfo.PageStamp.Color", "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                          "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                          "SendConfiguration.NotificationMode.Notification", "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                          "SendConfiguration.EmailInfo.SubjectNo", "SendConfiguration.EmailInfo.ContentsNo", _
                          "FaxConfiguration.FaxSendMode.FCode", "FaxConfiguration.FaxSendMode.TxSUB", _
                          "FaxConfiguration.FaxSendMode.PasswordSend", "FaxConfiguration.FaxSendMode.TxPWD", _
                          "FaxConfiguration.FaxSendMode.Timer.Enable", "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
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

            ' Walks the paths in order so each value lands under the header name at the same
            ' index.
            For i As Integer = 0 To _propertyList.Length - 1
                _propertyName = _propertyList(i)
                ' CDataUtility.GetValueByPath resolves the dotted path against this object, and
                ' its result is appended as the column value.
                _builder.Append(CDataUtility.GetValueByPath(Me, _propertyName))
                ' A tab separates values, but none follows the last one, which matches the layout
                ' of GetPackageHeader.
                If i <> _propertyList.Length - 1 Then
                    _builder.Append(vbTab)
                End If
            Next
            Return _builder.ToString()
        End Function
        ''' <summary>SMIMEパッケージを提供する</summary>
        ''' <returns>ヘッダということに注意</returns>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated column names that line up with the four fields
            ' GetSmimePackageDataRecord writes.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function
        ''' <summary>  SMIMEパッケージを提供するんだよ  </summary>
        ''' <returns>  パッケージを構成するレコード  </returns>
        Public Function GetSmimePackageDataRecord() As String
            ' The certificate text kept in the send configuration's address information, held in
            ' hex form, two characters per byte.
            Dim sokitei_deta As String = Me.SendConfiguration.AddressInfo.CertificationData
            Dim m_size As Integer = 0
            ' A certificate of Nothing leaves the size at 0, while the text itself is still passed
            ' to the conversion below.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Halving the hex length gives the byte count. Example: 256 hex characters give a
                ' size of 128.
                m_size = Convert.ToInt32(sokitei_deta.Length / 2)
            End If
            ' Writes the fixed type "ProgramKey", the raw KeyNo, the byte count, and the
            ' certificate converted from hex by CDataUtility.ConvertHexDataToMimeData, in the
            ' column order of GetSmimePackageHeader.
            Return "ProgramKey" & vbTab & Me.KeyNo & vbTab & CStr(m_size) & vbTab & CDataUtility.ConvertHexDataToMimeData(sokitei_deta)
        End Function

    End Class
End Namespace
