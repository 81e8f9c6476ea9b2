' Holds box records as XML-serializable data objects. CBoxInfo carries one box's text fields, a
' nested common-box object and a creator object, and an edit-state flag that classifier functions
' read. It also writes a tab-separated export line whose column order comes from a shared name
' list. The configuration classes nest settings objects, and three CollectionBase lists hold
' CBoxInfo items; the user box list adds lookups by ID, owner or TrackID and a search for free
' numeric IDs. Every class here has a Copy that builds a new instance and copies nested objects
' through their own Copy. Each also has an Equals overload that compares member by member and
' returns False at the first difference, and the lookup functions hand out copies rather than the
' stored boxes.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace Box

    ''' <summary>
    ''' 容器情報
    ''' </summary>
    ''' <remarks>第41版として作成</remarks>
    <XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo
        ''' <summary>
        ''' サービスフラグONに対する文字列表現
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' サービスフラグOFFに対する文字列表現
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 容器ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxID As String
        ''' <summary>
        ''' Held as text. ItemByBoxId matches it by exact string, so "5" and "05" are different IDs
        ''' there, while GetEmptyBoxId in the user box list parses it with Convert.ToInt64 and needs
        ''' it to be numeric.
        ''' </summary>
        Public Property BoxID() As String
            Get
                BoxID = myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property

        ''' <summary>
        ''' 容器名称
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String
        ''' <summary>
        ''' Written as the sixth export column, under the BoxInfoBoxName header.
        ''' </summary>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' コモンボックス情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myComInf As CCommonBoxInf
        ''' <summary>
        ''' The constructor sets a fresh instance, and Copy and Equals dereference it without a
        ''' check, so it must not be Nothing when they run.
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                ComInf = myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード（クライアント内では未使用）
        ''' </summary>
        ''' <remarks></remarks>
        Private myPassword As String
        ''' <summary>
        ''' Written unchanged into the seventh export column, BoxInfoBoxPassword, and compared as
        ''' text in Equals.
        ''' </summary>
        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス種別
        ''' </summary>
        ''' <remarks>設定値「Other｜OwnerUserName｜BoxName」</remarks>
        Private mySearchKey As String
        ''' <summary>
        ''' Defaults to "Other" in the constructor and is written as the eighth export column; no
        ''' code here checks it against the values listed in the remark.
        ''' </summary>
        Public Property SearchKey() As String
            Get
                SearchKey = mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' 使用中かどうかを表すフラグ
        ''' </summary>
        ''' <remarks>設定値「True｜False」</remarks>
        Private myWellUse As String
        ''' <summary>
        ''' Kept as the strings "True" or "False" rather than a Boolean. The constructor sets
        ''' "False", and Equals compares the text ordinally, so "false" and "False" count as
        ''' different.
        ''' </summary>
        Public Property WellUse() As String
            Get
                WellUse = myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' 通信パスワード（クライアント内では未使用）
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommunicationPassword As String
        Public Property CommunicationPassword() As String
            Get
                CommunicationPassword = myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' 保存期間区分
        ''' </summary>
        ''' <remarks>設定値「0（無期限）」「100（24時間）」</remarks>
        Private myLifeTime As String
        ''' <summary>
        ''' Starts as "0". GetPackageDataRecord does not write it, so both lifetime export columns
        ''' stay empty whatever this holds.
        ''' </summary>
        Public Property LifeTime() As String
            Get
                LifeTime = myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成者情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myCreateInf As CCreateInf
        ''' <summary>
        ''' UserName from this object fills the export's owner column and is what ItemByOwner
        ''' matches. Copy, Equals and GetPackageDataRecord all dereference it, so it must hold an
        ''' instance.
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                CreateInf = myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property

        ''' <summary>
        ''' 有効パスワード
        ''' </summary>
        ''' <remarks></remarks>
        Private myValidPassword As String
        Public Property ValidPassword() As String
            Get
                ValidPassword = myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイル数情報（G3領域ファイル数）
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfFile As String
        Public Property NumberOfFile() As String
            Get
                NumberOfFile = myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバ名
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerName As String
        Public Property ServerName() As String
            Get
                ServerName = myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        ''' <summary>
        ''' TrackID
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackID As String
        ''' <summary>
        ''' Matched by exact string in ItemByTrackID. The constructor's empty value is never matched
        ''' there, because that function rejects an empty argument before searching.
        ''' </summary>
        Public Property TrackID() As String
            Get
                TrackID = myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError, IsExist and IsDeleted. Copy does not copy it and
        ''' Equals does not compare it, so a copy reports NotRegistered and two boxes that differ
        ''' only in this flag are equal.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 一般フォーマット自動変換
        ''' </summary>
        Private myGenFormatAutoCnv As String
        ''' <summary>
        ''' Serialized text form of IsGenFormatAutoCnv, which is marked XmlIgnore. The Boolean view
        ''' reads only the exact text "On" as on.
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string member starts non-Nothing and both nested objects exist, because Equals
            ' calls Equals on each of Me's members and Copy calls Copy on the nested ones.
            myBoxID = ""
            myComInf = New CCommonBoxInf
            myPassword = ""
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
            myName = ""
            ' A new box therefore answers False to IsEntry, IsEdited, IsError, IsExist and
            ' IsDeleted until a state is assigned.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo
            ' Starts from constructor defaults and then overwrites every field except EditFlag.
            ' Strings are immutable, so sharing them has the same effect as copying them.
            Dim _retInst As New CBoxInfo
            With _retInst
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' Nested objects are rebuilt through their own Copy rather than sharing the
                ' source's references.
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
            End With
            ' EditFlag keeps the constructor's NotRegistered here. The boxes returned by
            ' ItemByBoxId and the list copies therefore report IsEntry = False even when the
            ' source box was Registered.
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Returns False at the first field that differs, in the order below, using ordinal,
            ' case-sensitive String.Equals. objInfo and each of Me's compared members must be
            ' non-Nothing, because both are dereferenced without a check.
            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' Nested comparisons use the Equals overloads of CCommonBoxInf and CCreateInf,
                ' which compare their own members the same way.
                If Not Me.ComInf.Equals(.ComInf) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
                If Not Me.LifeTime.Equals(.LifeTime) Then Return False
                If Not Me.CreateInf.Equals(.CreateInf) Then Return False
                If Not Me.ValidPassword.Equals(.ValidPassword) Then Return False
                If Not Me.NumberOfFile.Equals(.NumberOfFile) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' データパッケージ出力時に持てるフィールドの列挙体です。
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Shared コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            'データパッケージ用ヘッダーの並び順はここで
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            ' Each name becomes one header column in this order. GetPackageDataRecord writes its
            ' values by position, so adding, removing or reordering a name here needs the same
            ' change there.
            m_PackageDataName.Add("BoxInfoBoxID")
            m_PackageDataName.Add("BoxOwnerUserName")
            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            ' Tenth and last column. GetPackageDataRecord ends with an empty value and no tab to
            ' match it.
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")    '追加
        End Sub

        ''' <summary>
        '''データパッケージのヘッダーを取得します。<br/>
        '''フィールド順は<see cref="CBoxInfo">CBoxInfo</see>クラス共有コンストラクタの定義依存
        ''' </summary>
        ''' <returns>先頭行用の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Reads the list that the shared constructor fills once before the type is first used,
            ' so every call returns the same header.
            Dim _builder As New StringBuilder()
            Dim _i As Integer

            ' Appends a tab after every name but the last. With ten names, names 0 to 8 each get a
            ' tab, which gives ten columns and nine tabs. Indexing Count - 1 below needs at least
            ' one name, and the shared constructor supplies ten.
            For _i = 0 To m_PackageDataName.Count - 2
                _builder.Append(m_PackageDataName(_i) + vbTab)
            Next
            _builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return _builder.ToString
        End Function
        ''' <summary>
        '''データレコードを作成します。<br/>
        '''フィールド順は<see cref="GetPackageHeader">GetPackageHeader</see>メソッド準拠
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Builds one line whose tabs line up with GetPackageHeader: ten values and nine tabs,
            ' taken from this box's properties or written as constants.
            Dim _builder As New StringBuilder()

            'データヘッダー準拠のフィールド順にデータレコードを作成してください
            'データをタブ区切りでデータレコードを形成、日付系は使用方法のWEBヘルプに載っているフォーマットに準拠
            _builder.Append(BoxID + vbTab)
            ' The owner user name comes from the creator object. The two columns that follow,
            ' server index and server name, are written empty.
            _builder.Append(CreateInf.UserName + vbTab)
            _builder.Append(vbTab)  'サーバインデックスがないので
            _builder.Append(vbTab)  'サーバ名がないので
            ' Boolean.TrueString is "True", and it is written regardless of this box's state.
            _builder.Append(Boolean.TrueString + vbTab)       'CreateConditionAutoは常にTrue
            _builder.Append(Name + vbTab)
            _builder.Append(Password + vbTab)
            _builder.Append(SearchKey + vbTab)
            ' The ninth and tenth columns stay empty regardless of LifeTime. The final append adds
            ' no tab, so the line has no trailing separator.
            _builder.Append(vbTab) 'BoxInfoLifeTimeがでないので
            _builder.Append(String.Empty) 'BoxInfoLifeTimeMinuteがでないので


            ' Example: BoxID "12", owner "abc", Name "Box1", Password "" and SearchKey "Other"
            ' give 12<tab>abc<tab><tab><tab>True<tab>Box1<tab><tab>Other<tab><tab>.
            Return _builder.ToString
        End Function


        ''' <summary>
        ''' 編集状態が登録系の場合にTrueを返す
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEntry() As Boolean
            ' True for Registered, Modified, Appended and Deleted. False for NotRegistered, both
            ' error states and, through Case Else, any value not listed.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return False
                Case CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return False
                Case CEnumDefine.EEditFlag.OnError
                    Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 編集状態が修正された状態（新規含）の場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry except that Registered gives False, so only Modified, Appended and
            ' Deleted count as edited. The user box list's IsEdited asks this of each item.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return False
                Case CEnumDefine.EEditFlag.Registered
                    Return False
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return False
                Case CEnumDefine.EEditFlag.OnError
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集状態がエラーの場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True only for OnErrorDuplicate and OnError. This is the per-item test behind the
            ' user box list's IsError and one half of IsExist.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return False
                Case CEnumDefine.EEditFlag.Registered
                    Return False
                Case CEnumDefine.EEditFlag.Modified
                    Return False
                Case CEnumDefine.EEditFlag.Appended
                    Return False
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case CEnumDefine.EEditFlag.OnError
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集状態が登録されている状態の場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. Together the two sets give True for every listed state
            ' except NotRegistered, and False for NotRegistered and any unlisted value.
            Return Me.IsEntry _
                        Or Me.IsError
        End Function

        ''' <summary>
        ''' 編集状態が削除の場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' IsEntry and IsEdited also count Deleted, so a deleted box still reports as existing
            ' and as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 一般フォーマット自動変換の状態
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' The getter writes "Off" back into the field when it is Nothing or empty. Reading
                ' this property can therefore change what GenFormatAutoCnv returns afterwards; for
                ' example, "" becomes "Off".
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' Ordinal, case-sensitive match: "On" gives True, while "on", "ON" or any other
                ' text gives False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of the two constants, so a value set through it
                ' reads back exactly.
                If Value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ボックス管理情報
    ''' </summary>
    ''' <remarks>第22版として作成</remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CBoxConfigurationInfo
        ''' <summary>
        ''' システムボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' Field initializers create both members, so a new instance can be copied and compared at
        ''' once. Copy and Equals dereference both members, so neither may be Nothing.
        ''' </summary>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return mySystemBoxConfiguration
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxConfiguration As New CBoxConfiguration
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return myBoxConfiguration
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationInfo
            Dim _retInst As New CBoxConfigurationInfo
            With _retInst
                ' Each part is copied through its own Copy, so the result holds new objects rather
                ' than the source's references.
                .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
                .BoxConfiguration = Me.BoxConfiguration.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            With objInfo
                ' Returns False at the first part that differs. objInfo must be non-Nothing,
                ' because it is dereferenced without a check.
                If Not Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then Return False
                If Not Me.BoxConfiguration.Equals(.BoxConfiguration) Then Return False
            End With
            Return True
        End Function
    End Class


    ''' <summary>
    ''' システムボックス設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' REVボックス設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' All five settings share the CSystemBoxConfigurationSetting type. Field initializers
        ''' create each one, so Copy and Equals can dereference them on a new instance.
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' 掲示板送信設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信確認印字設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property


        ''' <summary>
        ''' 秘文書設定
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' メモリー受信強制排紙設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            Dim _retInst As New CSystemBoxConfiguration
            With _retInst
                ' Copies the five settings in declaration order, each through
                ' CSystemBoxConfigurationSetting.Copy, which copies its three strings.
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo
                ' Compares the settings in the same order and stops at the first one whose Enable,
                ' NumberOfDocument or MaxNumberOfDocument text differs.
                If Not Me.Revival.Equals(.Revival) Then Return False
                If Not Me.PollingSend.Equals(.PollingSend) Then Return False
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then Return False
                If Not Me.SecretDocument.Equals(.SecretDocument) Then Return False
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' システムボックス項目の設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>
        ''' The flag and both counts are held as text. No code here parses them, and Equals compares
        ''' them as strings, so "5" and "05" differ.
        ''' </summary>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 蓄積文書数
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfDocument As String
        Public Property NumberOfDocument() As String
            Get
                NumberOfDocument = myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大蓄積文書数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfDocument As String
        Public Property MaxNumberOfDocument() As String
            Get
                MaxNumberOfDocument = myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing, because Equals calls String.Equals on each member
            ' of Me.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim _retInst As New CSystemBoxConfigurationSetting
            With _retInst
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ボックス数の設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CBoxConfigurationSetting
        ''' <summary>
        ''' ボックス数
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfBox As String
        Public Property NumberOfBox() As String
            Get
                NumberOfBox = myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大ボックス数
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfBox As String
        Public Property MaxNumberOfBox() As String
            Get
                MaxNumberOfBox = myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both counts start as empty strings so that Equals can call String.Equals on them;
            ' they are compared as text, not as numbers.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting
            Dim _retInst As New CBoxConfigurationSetting
            With _retInst
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                If Not Me.NumberOfBox.Equals(.NumberOfBox) Then Return False
                If Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ボックス情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Typed wrapper over CollectionBase's list. The getter casts each stored object to
        ''' CBoxInfo and returns the stored reference itself, not a copy.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index the item was stored at. CollectionBase rejects Nothing with an
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which CBoxInfo does not override
        ''' (its Equals is an Overloads). They therefore match only the same instance, not an equal
        ''' copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CBulletinBoardBoxList
            ' Each item is copied through CBoxInfo.Copy, so the new list holds new boxes in the
            ' same order, all with EditFlag NotRegistered.
            Dim _retInst As New CBulletinBoardBoxList
            For lnc As Integer = 0 To Me.Count - 1
                _retInst.Add(Me(lnc).Copy)
            Next lnc
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' A Nothing argument gives False instead of an exception, and lists of different
            ' length differ without any item being compared.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For lnc As Integer = 0 To Me.Count - 1
                ' Compares position by position with CBoxInfo.Equals, so the same boxes in another
                ' order count as different. EditFlag is not part of the comparison.
                If Not objInfo(lnc).Equals(Me(lnc)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' 中継ボックス一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Same typed CollectionBase wrapper as the bulletin board list. Item returns stored
        ''' references, and IndexOf, Contains and Remove match by instance because CBoxInfo does not
        ''' override Object.Equals.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CRelayBoxList
            ' Deep copy through CBoxInfo.Copy that keeps the order and leaves each copy's EditFlag
            ' at NotRegistered.
            Dim _retInst As New CRelayBoxList
            For lnc As Integer = 0 To Me.Count - 1
                _retInst.Add(Me(lnc).Copy)
            Next lnc
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Nothing or a different count gives False; otherwise items are compared in order with
            ' CBoxInfo.Equals.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For lnc As Integer = 0 To Me.Count - 1
                If Not objInfo(lnc).Equals(Me(lnc)) Then Return False
            Next
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ユーザーボックス一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Typed CollectionBase wrapper like the other two lists, extended with ID allocation,
        ''' lookups and edit-state checks over the stored boxes.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CUserBoxList
            ' Same deep copy as the other lists; each CBoxInfo copy starts as NotRegistered.
            Dim _retInst As New CUserBoxList
            For lnc As Integer = 0 To Me.Count - 1
                _retInst.Add(Me(lnc).Copy)
            Next lnc
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Same rules as the other lists: Nothing or a length mismatch gives False, then items
            ' are compared in order.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For lnc As Integer = 0 To Me.Count - 1
                If Not objInfo(lnc).Equals(Me(lnc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 指定された個数の未使用のUserBoxIDを取得する
        ''' </summary>
        ''' <param name="MaxCount">UserBoxIDの個数</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Returns up to MaxCount Long values from 1 to 10000, in ascending order, that appear
            ' neither as a BoxID in this list nor in BulletinBoardBoxIDList. Fewer come back when
            ' the range runs out. Example: box IDs "1", "2" and "4", a bulletin list of {3L} and
            ' MaxCount 2 give {5, 6}.
            Dim checkAry As New ArrayList
            Dim retAry As New ArrayList

            For lnc As Integer = 0 To Me.Count - 1
                ' Convert.ToInt64 turns a Nothing BoxID into 0 and throws FormatException for
                ' empty or non-numeric text, so every box here needs a numeric ID before this is
                ' called.
                checkAry.Add(Convert.ToInt64(Me.Item(lnc).BoxID))
            Next lnc

            ' Candidates are boxed Long values. ArrayList.Contains uses each stored element's
            ' Equals, so only Long entries in BulletinBoardBoxIDList can exclude an ID; an Integer
            ' or String entry never equals a boxed Long.
            For i As Long = 1 To 10000
                If checkAry.Contains(i) OrElse _
                        BulletinBoardBoxIDList.Contains(i) Then Continue For
                retAry.Add(i)
                ' The count check runs after the add, so a MaxCount of 0 or less still returns one
                ' free ID when there is one.
                If retAry.Count >= MaxCount Then Exit For
            Next i

            Return retAry
        End Function

        ''' <summary>
        ''' 指定されたBoxIDを持つボックス情報を取得する
        ''' </summary>
        ''' <param name="boxID">取得したいボックスID</param>
        ''' <returns>ボックス情報、該当IDが存在しない場合Null</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, empty and "0" are treated as no ID and return Nothing before the list is
            ' searched.
            If boxID Is Nothing OrElse _
               "".Equals(boxID) OrElse _
               "0".Equals(boxID) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            'ボックスリストから該当するIDを持つ情報を返す
            For Each bInfo As CBoxInfo In Me.List
                ' Exact ordinal match on the string. Returns a copy of the first matching box, so
                ' changing the result does not change the list, and the copy's EditFlag is
                ' NotRegistered.
                If boxID.Equals(bInfo.BoxID) Then Return bInfo.Copy
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 指定されたOwnerユーザーを持つボックス一覧を取得する
        ''' </summary>
        ''' <param name="ownerUserName">取得したいユーザー名</param>
        ''' <returns>ボックス情報の一覧、該当ユーザーのボックスが存在しない場合は空の一覧</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' An unusable name returns Nothing rather than an empty list, so callers see two
            ' different results for "no boxes".
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) OrElse _
               "0".Equals(ownerUserName) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            Dim retList As New CUserBoxList

            'ボックスリストから該当するユーザーを持つ情報を追加
            For Each bInfo As CBoxInfo In Me.List
                ' Matches CreateInf.UserName by exact string and adds copies in list order; no
                ' match gives an empty list.
                If ownerUserName.Equals(bInfo.CreateInf.UserName) Then retList.Add(bInfo.Copy)
            Next

            Return retList
        End Function

        ''' <summary>
        ''' 指定されたTrackIDを持つボックス一覧を取得する
        ''' </summary>
        ''' <param name="trackID">取得したいTrackID</param>
        ''' <returns>ボックス情報の一覧、該当TrackIDのボックスが存在しない場合は空の一覧</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Nothing, empty or "0" returns Nothing. Otherwise the result is a new list of copies
            ' of every box whose TrackID equals the argument exactly, empty when none match.
            If trackID Is Nothing OrElse _
               "".Equals(trackID) OrElse _
               "0".Equals(trackID) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            Dim retList As New CUserBoxList

            'ボックスリストから該当するTrackIDを持つ情報を追加
            For Each bInfo As CBoxInfo In Me.List
                If trackID.Equals(bInfo.TrackID) Then retList.Add(bInfo.Copy)
            Next

            Return retList
        End Function

        ''' <summary>
        ''' リストのいずれかのボックス情報が編集状態（修正・追加・削除時）である場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as one box reports Modified, Appended or Deleted; an empty list gives
            ' False.
            For lnc As Integer = 0 To Me.Count - 1
                If Me(lnc).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' リストのいずれかのボックス情報がエラーの状態である場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True as soon as one box is in OnErrorDuplicate or OnError; an empty list gives
            ' False.
            For lnc As Integer = 0 To Me.Count - 1
                If Me(lnc).IsError Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
