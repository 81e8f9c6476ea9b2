' Holds one program key: a key number, a name, text flags for scan and communication settings, a
' reference-authority string, an edit-state flag and five sub-configuration objects (job common,
' scan, print, send, fax). The constructor builds the sub-objects first and then calls SetDefault
' to fill them. Copy and Equals walk the same fields, delegating to each sub-object's own Copy and
' Equals. A set of query methods turns the stored strings and the edit flag into Booleans and enum
' values. The Package IO region writes tab-separated text: a shared header list paired by position
' with a list of property paths that produce one data row per key, plus a separate four-column
' S/MIME certificate row.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Collections.Specialized

Imports System.Text
Namespace Address
    ''' ------------------------------------------------------------------------------------------------- '''
    ''' Summary of Kx2 プログラムキークラス
    ''' ------------------------------------------------------------------------------------------------- '''
    <System.Xml.Serialization.XmlType(TypeName:="ProgramKey")> _
    Public Class CProgramKey
        ''' ------------------------------------------------------------------------------------------------- '''
        ''' Summary of 定数
        ''' ------------------------------------------------------------------------------------------------- '''
        ''' 長さ：キー番号
        Public Const LENGTH_NUMBER As Integer = 3
        ''' 参照権限：On
        Public Const REFERAUTHORITY_ON As String = "On"
        ''' 参照権限：Off
        Public Const REFERAUTHORITY_OFF As String = "Off"

        ''' ------------------------------------------------------------------------------------------------- '''
        ''' Summary of 内部変数
        ''' ------------------------------------------------------------------------------------------------- '''
        Private myKeyNo As String                                                               ' キー番号
        Private myName As String                                                                ' 名称
        Private myReferAuthority As String                                                      ' 参照権限
        ''' <summary>
        ''' The scan flag is kept as text, not as a Boolean. SetDefault assigns the Boolean False,
        ''' which VB converts to the string "False". IsEnableScanSetting reads the text back with
        ''' CBool, so the field should always hold text that CBool can parse.
        ''' </summary>
        Private myEnableScanSetting As String                                                   ' スキャン設定
        ''' <summary>
        ''' Same text-held flag scheme as the scan setting. It is read by
        ''' IsEnableCommunicationSetting and compared case-insensitively in Equals.
        ''' </summary>
        Private myEnableCommunicationSetting As String                                          ' 通信設定
        ''' <summary>
        ''' The five sub-configuration objects are created in the constructor. Copy, Equals and
        ''' SetDefault dereference each one without a Nothing check, so a setter that assigns
        ''' Nothing makes those methods throw.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration                             ' ジョブ共通設定
        Private myScanConfiguration As CScanConfiguration                                       ' スキャン設定
        Private myPrintConfiguration As CPrintConfiguration                                     ' プリント設定
        Private mySendConfiguration As CSendConfiguration                                       ' 送信設定
        Private myFaxConfiguration As CFaxConfiguration                                         ' FAX設定
        ''' <summary>
        ''' The edit state is copied by Copy but ignored by Equals. It is classified by IsEntry,
        ''' IsEdited and IsError, and only SetDefault(True) or the EditFlag setter change it after
        ''' construction.
        ''' </summary>
        Private myEditFlag As EEditFlag                                                         ' データの編集状態

        ''' ------------------------------------------------------------------------------------------------- '''
        ''' Summary of 外部インターフェース
        ''' ------------------------------------------------------------------------------------------------- '''
        ''' <summary>キー番号</summary>
        Public Property KeyNo() As String                       ' キー番号
            Get
                ' Returns the raw key number. DispKeyNo pads it for display, while the package row
                ' and the S/MIME row write this raw value unchanged.
                Return (Me.myKeyNo)                             ' 戻り値：キー番号
            End Get
            Set(ByVal Value As String)                          ' 引数：
                Me.myKeyNo = Value                              '   キー番号
            End Set
        End Property

        ''' <summary>名称</summary>
        Public Property Name() As String                        ' 名称
            Get
                Return (Me.myName)                              ' 戻り値：名称
            End Get
            Set(ByVal Value As String)                          ' 引数：
                Me.myName = Value                               '   名称
            End Set
        End Property

        ''' <summary>参照権限</summary>
        Public Overloads Property ReferAuthority() As String                      ' 参照権限
            Get
                Return (Me.myReferAuthority)                    ' 戻り値：参照権限
            End Get
            Set(ByVal Value As String)                          ' 引数：
                ' The raw text is stored unchecked. IsEnableReferAuthority treats only a value
                ' equal to REFERAUTHORITY_ON as granted.
                Me.myReferAuthority = Value                     '   参照権限
            End Set
        End Property


        ''' <summary>スキャン設定</summary>
        Public Property EnableScanSetting() As String           ' スキャン設定
            Get
                Return (Me.myEnableScanSetting)                 ' 戻り値：スキャン設定
            End Get
            Set(ByVal Value As String)                          ' 引数：
                ' The setter stores any text. A value CBool cannot parse, such as "", makes the
                ' IsEnableScanSetting getter throw InvalidCastException when it is read.
                Me.myEnableScanSetting = Value                  '   スキャン設定
            End Set
        End Property

        ''' <summary>通信設定</summary>
        Public Property EnableCommunicationSetting() As String  ' 通信設定
            Get
                Return (Me.myEnableCommunicationSetting)        ' 戻り値：通信設定
            End Get
            Set(ByVal Value As String)                          ' 引数：
                Me.myEnableCommunicationSetting = Value         '   通信設定
            End Set
        End Property

        ''' <summary>ジョブ共通設定</summary>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration ' ジョブ共通設定
            Get
                Return (Me.myJobCommonConfiguration)            ' 戻り値：ジョブ共通設定
            End Get
            Set(ByVal value As CJobCommonConfiguration)         ' 引数：
                ' Stores the given instance itself. Copy avoids sharing by calling the
                ' sub-object's Copy before assigning it to the new key.
                Me.myJobCommonConfiguration = value             '   ジョブ共通設定
            End Set
        End Property

        ''' <summary>スキャン設定</summary>
        Public Property ScanConfiguration() As CScanConfiguration ' スキャン設定
            Get
                Return (Me.myScanConfiguration)                 ' 戻り値：スキャン設定
            End Get
            Set(ByVal value As CScanConfiguration)              ' 引数：
                Me.myScanConfiguration = value                  '   スキャン設定
            End Set
        End Property

        ''' <summary>プリント設定</summary>
        Public Property PrintConfiguration() As CPrintConfiguration ' プリント設定
            Get
                Return (Me.myPrintConfiguration)                ' 戻り値：プリント設定
            End Get
            Set(ByVal value As CPrintConfiguration)             ' 引数：
                Me.myPrintConfiguration = value                 '   プリント設定
            End Set
        End Property

        ''' <summary>送信設定</summary>
        Public Property SendConfiguration() As CSendConfiguration ' 送信設定
            Get
                Return (Me.mySendConfiguration)                 ' 戻り値：送信設定
            End Get
            Set(ByVal value As CSendConfiguration)              ' 引数：
                Me.mySendConfiguration = value                  '   送信設定
            End Set
        End Property

        ''' <summary>FAX設定</summary>
        Public Property FaxConfiguration() As CFaxConfiguration ' FAX設定
            Get
                Return (Me.myFaxConfiguration)                  ' 戻り値：FAX設定
            End Get
            Set(ByVal value As CFaxConfiguration)               ' 引数：
                Me.myFaxConfiguration = value                   '   FAX設定
            End Set
        End Property

        ''' <summary>データの編集状態</summary>
        Public Property EditFlag() As EEditFlag                 ' データの編集状態
            Get
                Return (Me.myEditFlag)                          ' 戻り値：データの編集状態
            End Get
            Set(ByVal Value As EEditFlag)                       ' 引数：
                ' No transition rules are enforced here. Callers move the flag between states, and
                ' the Is... queries read whichever value was stored last.
                Me.myEditFlag = Value                           '   データの編集状態
            End Set
        End Property

        ''' ------------------------------------------------------------------------------------------------- '''
        ''' Summary of クラス共有変数
        ''' ------------------------------------------------------------------------------------------------- '''
        Private Shared m_PackageDataName As StringCollection = New StringCollection()

        'Copy  Download-Upload
#Region "Constructor"
        ''' <summary>プログラムキーのコンストラクタ</summary>
        Public Sub New()
            ' 内部変数の場合
            Me.myKeyNo = ""                                     '   キー番号を初期化
            ' The empty strings for the name and the two flag fields are overwritten by
            ' SetDefault(False) below. Only the empty KeyNo survives construction.
            Me.myName = ""                                      '   名称を初期化
            Me.myEnableScanSetting = ""                         '   スキャン設定を初期化
            Me.myEnableCommunicationSetting = ""                '   通信設定を初期化
            ' All five sub-objects must exist before SetDefault runs, because SetDefault calls
            ' SetDefault on each of them.
            Me.myJobCommonConfiguration = New CJobCommonConfiguration '   ジョブ共通設定
            Me.myScanConfiguration = New CScanConfiguration     '   スキャン設定を初期化
            Me.myPrintConfiguration = New CPrintConfiguration   '   プリント設定を初期化
            Me.mySendConfiguration = New CSendConfiguration     '   送信設定を初期化
            Me.myFaxConfiguration = New CFaxConfiguration       '   FAX設定を初期化
            ' NotRegistered is in none of the cases tested by IsEntry, IsEdited or IsError, so a
            ' new key answers False to all three.
            Me.myEditFlag = EEditFlag.NotRegistered             '   データの編集状態を初期化

            ' Passing False skips resetting KeyNo and EditFlag, which were just set. The name
            ' becomes "", both flags become the text "False", and every sub-object gets its own
            ' defaults.
            SetDefault(False)                                   ' インスタンスの初期化を実行
            ' This assignment comes after SetDefault, and SetDefault never touches the reference
            ' authority. A new key therefore starts with "On", and a later SetDefault(True) keeps
            ' whatever authority was set.
            Me.myReferAuthority = REFERAUTHORITY_ON             ' 参照権限を初期化
        End Sub

        ''' <summary>プログラムキーのコピーメソッド</summary>
        ''' <returns>内容を複製したプログラムキー</returns>
        Public Function Copy() As CProgramKey                   ' 戻り値：内容を複製したプログラムキー
            ' The constructor runs in full, so the new instance starts with default sub-objects
            ' and default flags; every field is then overwritten below.
            Dim _Info As New CProgramKey                        ' プログラムキーのインスタンスを生成

            With _Info                                          ' 生成したインスタンスに対して

                ' Strings are immutable in .NET, so assigning the same reference to the copy is
                ' enough for the key number, name and text flags.
                .KeyNo = KeyNo                                  ' キー番号をコピー
                .Name = Name                                    ' 名称をコピー
                ' Copying the edit flag lets the copy give the same answers from IsEntry, IsEdited
                ' and IsError as the original.
                .EditFlag = EditFlag                            ' データの編集状態をコピー
                .EnableScanSetting = EnableScanSetting          ' スキャン設定をコピー
                .EnableCommunicationSetting = EnableCommunicationSetting    ' 通信設定をコピー

                ' Calls each sub-configuration's own Copy instead of sharing the reference. It
                ' throws if that sub-object is Nothing.
                .JobCommonConfiguration = JobCommonConfiguration.Copy()     ' ジョブ共通設定をコピー
                .ScanConfiguration = ScanConfiguration.Copy()   ' スキャン設定をコピー
                .PrintConfiguration = PrintConfiguration.Copy() ' プリント設定をコピー
                .SendConfiguration = SendConfiguration.Copy()   ' 送信設定をコピー
                .FaxConfiguration = FaxConfiguration.Copy()     ' FAX設定をコピー

                ' ReferAuthority goes through its plain setter, so its position among these
                ' assignments does not affect the result.
                .ReferAuthority = ReferAuthority                ' 参照権限をコピー
            End With

            Return (_Info)                                      ' 戻り値：上記複製されたプログラムキー
        End Function

        ''' <summary>プログラムキーの比較メソッド</summary>
        ''' <param name="objInfo">比較するプログラムキー</param>
        ''' <returns>True＝等しいプログラムキー、False＝等しくないプログラムキー</returns>
        Public Overloads Function Equals(ByVal objInfo As CProgramKey) As Boolean

            ' objInfo must not be Nothing, or the first member access through the With block
            ' raises NullReferenceException. Checks run in a fixed order and return False at the
            ' first mismatch. KeyNo, Name and ReferAuthority use String.Equals, which is ordinal
            ' and case-sensitive. The two Enable flags are lowered first, so "True" and "true"
            ' match. The sub-objects are compared by their own Equals. Because the parameter is
            ' typed CProgramKey, this overload is only chosen when the argument's static type is
            ' CProgramKey.
            With objInfo                                        ' 引数のインスタンスに対して
                'キー番号が等しくない場合
                If Not (Me.KeyNo.Equals(.KeyNo)) Then Return (False)

                '名称が等しくない場合
                If Not (Me.Name.Equals(.Name)) Then Return (False)

                'スキャン設定が等しくない場合
                If Not (Me.EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower)) Then Return (False)

                '通信設定が等しくない場合
                If Not (Me.EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower)) Then Return (False)

                'ジョブ共通設定が等しくない場合
                If Not (Me.JobCommonConfiguration.Equals(.JobCommonConfiguration)) Then Return (False)

                'スキャン設定が等しくない場合
                If Not (Me.ScanConfiguration.Equals(.ScanConfiguration)) Then Return (False)

                'プリント設定が等しくない場合
                If Not (Me.PrintConfiguration.Equals(.PrintConfiguration)) Then Return (False)

                '送信設定が等しくない場合
                If Not (Me.SendConfiguration.Equals(.SendConfiguration)) Then Return (False)

                'FAX設定が等しくない場合
                If Not (Me.FaxConfiguration.Equals(.FaxConfiguration)) Then Return (False)

                '参照権限が等しくない場合
                If Not (Me.ReferAuthority.Equals(.ReferAuthority)) Then Return (False)

            End With

            ' True is reached only after all ten checks pass. EditFlag is not compared, so an
            ' Appended copy and its Registered original with identical content compare equal.
            Return (True)                                       ' 戻り値：比較結果の真偽値
        End Function

        ''' <summary>プログラムキー情報のデフォルト値の設定処理</summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)         ' 引数：キー番号の初期化の有無
            ' With _DoInit True the key number and edit state are cleared as well, returning the
            ' key to an unregistered state. With False they keep their current values.
            If _DoInit Then
                Me.myKeyNo = ""                                 '   キー番号を初期化
                Me.myEditFlag = EEditFlag.NotRegistered         '   データの編集状態
            End If
            ' The Enable flags below receive the Boolean False, which VB stores in these String
            ' fields as "False". Reference authority is left untouched.
            Me.myName = ""                                      '   名称を初期化
            '   スキャンを初期化
            Me.myEnableScanSetting = False
            '   通信設定を初期化
            Me.myEnableCommunicationSetting = False
            ' Each sub-object resets itself through its own SetDefault, so the default values live
            ' in those classes, not here.
            Me.myJobCommonConfiguration.SetDefault()            '   ジョブ共通設定を初期化
            Me.myScanConfiguration.SetDefault()                 '   スキャン設定を初期化
            Me.mySendConfiguration.SetDefault()                 '   送信設定を初期化
            Me.myFaxConfiguration.SetDefault()                  '   FAX設定を初期化
            Me.myPrintConfiguration.SetDefault()                '   プリント設定を初期化
        End Sub

        ''' <summary>表示用キー番号(補完つき)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String          ' 表示用キー番号(補完つき)
            Get
                ' Only a key number that IsNumeric accepts is padded. An empty or non-numeric key
                ' gives "" instead of raising an error.
                If (IsNumeric(Me.myKeyNo)) Then                 ' キー番号が数値の場合
                    ' PadLeft adds leading zeros up to LENGTH_NUMBER and never truncates. For
                    ' example, "7" becomes "007", "42" becomes "042", and "1234" stays "1234".
                    Return (Me.myKeyNo.PadLeft(LENGTH_NUMBER, _
                                               "0"c))           '   戻り値：補完したキー番号
                Else                                            ' キー番号が数値ではない場合
                    ' This covers "", Nothing and text such as "A1", so callers cannot tell these
                    ' cases apart from the returned value.
                    Return ("")                                 '   戻り値：空文字列
                End If
            End Get
        End Property

        'Check communication setting enabled or not
        ''' <summary>通信設定</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean   ' 通信設定
            Get
                ' CBool parses the stored text. After construction it holds "False", so this
                ' returns False, and "True" or "true" return True. Text that CBool cannot parse
                ' raises InvalidCastException.
                Return (CBool(myEnableCommunicationSetting))           ' 戻り値：通信設定
            End Get
            Set(ByVal Value As Boolean)                         ' 引数：通信設定
                ' VB converts the Boolean to "True" or "False" before storing it. Equals compares
                ' the flag lowercased, so this text and a lowercase value of the same word compare
                ' equal.
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>スキャン設定</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean        ' スキャン設定
            Get
                ' Reads the scan flag text the same way as IsEnableCommunicationSetting, with the
                ' same exception on text CBool cannot parse.
                Return (CBool(myEnableScanSetting))            ' 戻り値：スキャン設定
            End Get
            Set(ByVal Value As Boolean)                         ' 引数：スキャン設定
                ' Stores "True" or "False" through implicit Boolean-to-String conversion.
                myEnableScanSetting = Value
            End Set
        End Property

        ''' <summary>データ存在チェック</summary>
        ''' <returns>True：存在している、False：存在していない</returns>
        Public Function IsEntry() As Boolean                    ' 戻り値：データ存在チェック結果
            ' Modified, Appended and Registered count as present. Deleted, NotRegistered, the
            ' error states and any other value count as absent.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return (True)                               ' 戻り値：True＝存在している
                Case Else
            End Select
            Return (False)                                      ' 戻り値：False＝存在していない
        End Function

        ''' <summary>データ編集有無チェック</summary>
        ''' <returns>True：編集された、False：編集されていない</returns>
        Public Function IsEdited() As Boolean                   ' 戻り値：データ編集有無チェック結果
            ' Deleted counts as edited here even though IsEntry reports it absent. Registered
            ' counts as unedited.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return (True)                               ' 戻り値：True＝編集された
                Case Else
            End Select
            Return (False)                                      ' 戻り値：False＝編集されていない
        End Function

        ''' <summary>データエラー状態チェック</summary>
        ''' <returns>True：エラーである、False：エラーではない</returns>
        Public Function IsError() As Boolean                    ' 戻り値：データエラー状態チェック結果
            ' Only the two error states return True, so an edited key is never reported as an
            ' error by this check.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)                               ' 戻り値：True＝エラーである
                Case Else
            End Select
            Return (False)                                      ' 戻り値：False＝エラーではない
        End Function

        ''' <summary>データ存在・編集エラーチェック</summary>
        ''' <returns>True：存在・編集エラーである、False：存在・編集エラーではない</returns>
        Public Function IsExist() As Boolean                    ' 戻り値：データ存在・編集エラーチェック結果
            ' Or evaluates both calls before combining them. For example, OnErrorDuplicate gives
            ' False Or True, which is True, while Deleted gives False Or False, which is False.
            Return IsEntry() Or IsError()                       ' 戻り値：存在する場合はTrue
        End Function

        ''' <summary>参照権限有無チェック</summary>
        ''' <value>true＝参照権限有り、false＝参照権限無し</value>
        ''' <returns>true＝参照権限有り、false＝参照権限無し</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean              ' 参照権限有無チェック結果
            Get                                                 ' 取得時
                ' Any value other than REFERAUTHORITY_ON, including "Off", "" or Nothing, reads as
                ' no authority.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True                                 ' 戻り値：True＝参照権限有り
                End If
                Return False                                    ' 戻り値：False＝参照権限無し
            End Get
            Set(ByVal Value As Boolean)                         ' 設定時(引数：参照権限有無)
                ' The setter always writes one of the two constants, so a value set through this
                ' property reads back the same way.
                If Value = True Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property

        ''' <summary>自身の送信モード種別取得</summary>
        ''' <returns>送信モード種別</returns>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType ' 戻り値：自身の送信モード種別
            ' Maps the send configuration's SendMode text to the enum. A string that matches none
            ' of the cases reaches End Function without a Return, and VB then returns the enum's
            ' zero value.
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email" : Return (SendModeType.Email)      ' 戻り値：Eメール
                Case "Ftp" : Return (SendModeType.Ftp)          ' 戻り値：FTP
                Case "Smb" : Return (SendModeType.Smb)          ' 戻り値：SMB
                Case "Fax" : Return (SendModeType.Fax)          ' 戻り値：FAX
                Case "Box" : Return (SendModeType.Box)          ' 戻り値：BOX
                Case "Ifax" : Return (SendModeType.Ifax)        ' 戻り値：IFAX
                Case "Abbr" : Return (SendModeType.Abbr)        ' 戻り値：短縮
                Case "GroupAbbr" : Return (SendModeType.GroupAbbr) ' 戻り値：グループ短縮
                Case "UniversalSend" : Return (SendModeType.UniversalSend) ' 戻り値：ユニバーサルSend
                Case "None" : Return (SendModeType.None)        ' 戻り値：割当無し
                ' An empty SendMode gives NotRegistered, not None. Because VB string comparison
                ' treats Nothing as "", a Nothing SendMode also lands here.
                Case "" : Return (SendModeType.NotRegistered)   ' 戻り値：未設定
                Case "SipFax" : Return (SendModeType.SipFax)    ' 戻り値：SipFax()
                Case "IPAddressFax" : Return (SendModeType.IPAddressFax)    ' 戻り値：IPAddressFax()
                Case "WebDav" : Return (SendModeType.WebDav)    ' 戻り値：WebDav
            End Select
        End Function

        ''' <summary>自身の送信グループ取得</summary>
        ''' <returns>送信モード種別</returns>
        Public Function WhatIsMySendGroup() As SendGroupType    ' 戻り値：自身の送信グループ
            ' Only the exact texts "Scan" and "Fax" select a named group.
            Select Case mySendConfiguration.SendGroup
                Case "Scan" : Return (SendGroupType.Scan)       ' 戻り値：Scan送信グループ
                Case "Fax" : Return (SendGroupType.Fax)         ' 戻り値：FAX送信グループ
                Case Else
                    ' Every other value, including "" and Nothing, gives DoNotCare, so callers see
                    ' no error for an unknown group.
                    Return (SendGroupType.DoNotCare)            ' 戻り値：不明な送信グループ
            End Select
        End Function

        ''' <summary>送信グループがScanかどうかの取得</summary>
        ''' <returns>送信グループがScanの場合<c>True</c></returns>
        Public Function IsSendGroupScan() As Boolean
            ' Re-runs the string mapping on each call, so it always reflects the current SendGroup
            ' text.
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>送信グループがFaxかどうかの取得</summary>
        ''' <returns>送信グループがFaxの場合<c>True</c></returns>
        Public Function IsSendGroupFax() As Boolean
            ' Mirrors IsSendGroupScan. A DoNotCare group makes both checks return False.
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>自身のターゲット機能取得</summary>
        ''' <returns>ターゲット機能</returns>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType ' 戻り値：自身のターゲット機能
            ' Only "Monochrome" and "Color" are mapped. Any other model text falls through without
            ' a Return, so the function yields the enum's zero value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return (TargetModelType.Monochrome) ' 戻り値：モノクロ機
                Case "Color" : Return (TargetModelType.Color)   ' 戻り値：カラー機
            End Select
        End Function

#End Region      'Copy  Download-Upload

#Region "Package IO"

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks>クラス共有変数の初期化を行う</remarks>
        Shared Sub New()
            ' インスタンスの前に1回実行するコンストラクタの実処理

            ' CSV形式のヘッダデータ
            m_PackageDataName.Add("ProgramKeyNo")
            ' The shared constructor runs once, before the type is first used, and fills the
            ' shared m_PackageDataName list in column order. Name i labels the column that
            ' GetPackageDataRecord fills from path i of its info array. Adding, removing or moving
            ' a name here needs the same change there, or every later column is mislabeled.
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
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
            ' This column and the next are paired with the raw text properties EnableScanSetting
            ' and EnableCommunicationSetting, not with the Boolean Is... properties, which are
            ' XmlIgnore helpers.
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
            ' The WebDav columns come after the fax timer columns. The info array keeps the same
            ' position for its WebDavMode paths, so the order must stay as it is.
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
        End Sub

        ''' <summary>
        ''' Joins the shared names into one tab-separated line with no trailing tab, for use as the
        ''' first line above the rows from GetPackageDataRecord.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim b As New StringBuilder
            ' Every name except the last is followed by a tab, and the last is appended bare
            ' below. For example, the names A, B, C produce "A<tab>B<tab>C".
            For i As Integer = 0 To m_PackageDataName.Count - 2
                b.Append(m_PackageDataName.Item(i) + vbTab)
            Next
            ' Count - 1 assumes the list is not empty. The shared constructor always fills it
            ' before this method can run.
            b.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return b.ToString

        End Function

        ''' <summary>
        ''' Builds one tab-separated row for this key in the same column order as GetPackageHeader,
        ''' one value per property path.
        ''' </summary>
        Public Function GetPackageDataRecord() As String


            Dim builder As New StringBuilder
            ' Each entry is a dotted property path resolved against this instance by
            ' CDataUtility.GetValueByPath. Paths reach into sub-objects, such as
            ' SendConfiguration.AddressInfo.FtpServerMode.User. The order must match the header
            ' names one for one.
            Dim info() As String = New String() _
                    { _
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
                    "ScanConfiguration.OfficeOpenXml.OutputType" _
                    }

            Dim i As Integer
            Dim file As String
            ' Walks the paths in order so that column i of the row lines up with header name i.
            For i = 0 To info.Length - 1
                file = info(i)
                ' The value for each path is appended as returned by CDataUtility.GetValueByPath,
                ' with no quoting or escaping added here.
                builder.Append(CDataUtility.GetValueByPath(Me, file))

                ' 最後の項目の後にはタブを付けない
                If i <> info.Length - 1 Then
                    ' A tab goes between values but not after the last one. For example, three
                    ' values x, y, z give "x<tab>y<tab>z", matching the header layout.
                    builder.Append(vbTab)
                End If
            Next
            ' The row carries no line terminator, so the caller supplies line breaks between rows.
            Return builder.ToString()
        End Function


        ''' <summary>
        ''' Fixed four-column header that matches the field order of GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" + vbTab + "AddressNo" + vbTab + "CertSize" + vbTab + "CertData"

        End Function

        ''' <summary>
        ''' Writes one S/MIME row for this key: a type label, the key number, a size derived from
        ''' the certificate text, and that text converted by CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim iSize As Integer = 0
            ' The certificate text is read once into a local, and the same local feeds both the
            ' size calculation and the conversion.
            Dim certdata As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' When there is no certificate text, iSize stays 0 and the Nothing value is still
            ' passed on to the converter.
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The size counts two characters per unit. Length / 2 is Double division, and
                ' Convert.ToInt32 rounds halves to even, so 512 characters give 256, 7 give 4, and
                ' 5 give 2.
                iSize = Convert.ToInt32(certdata.Length / 2)
            End If

            ' The AddressType column always holds the literal "ProgramKey", followed by the raw
            ' KeyNo, the computed size and the converted data, all separated by tabs.
            Return "ProgramKey" & vbTab & KeyNo & vbTab & iSize & vbTab & CDataUtility.ConvertHexDataToMimeData(certdata)


        End Function
#End Region

    End Class
End Namespace
