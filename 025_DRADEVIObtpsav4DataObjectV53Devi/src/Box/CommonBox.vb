' Holds the serializable box data model: a box record with its shared part and creator details,
' the system box settings, and three lists of box records. Each record class sets its fields to
' non-Nothing defaults, has a Copy that builds a new instance field by field (calling Copy on
' nested objects), and has an Equals overload that compares fields in order and returns False at
' the first difference. CBoxInfo carries an edit-state flag that its Is* checks classify and that
' CUserBoxList sums up; Copy keeps the flag, but Equals does not compare it. CUserBoxList also
' offers lookups that return copies and a search for free box IDs, and CBoxInfo writes a
' tab-separated package header and record.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace Box
    ''' <summary>
    ''' 各帳票についている共通部分を表すクラス(ボックス)
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")> _
    Public Class CCommonBoxInf

        ''' <summary>ボックス名称</summary>
        Private myBoxName As String
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property

        ''' <summary>ボックス属性(ユーザー・システム)</summary>
        Private myBoxAttribute As CBoxAttribute
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                myBoxAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields get values here so that Copy and Equals can dereference BoxName and
            ' BoxAttribute on a freshly built instance without a Nothing check.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub

        ''' <summary>
        ''' インスタンスの内容をコピーする
        ''' </summary>
        ''' <returns>コピー済みのインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            ' BoxName is a string and is immutable, so plain assignment is enough; BoxAttribute is
            ' taken from CBoxAttribute.Copy instead of assigning the source reference.
            Dim result As New CCommonBoxInf
            With result
                .BoxName = Me.BoxName
                .BoxAttribute = Me.BoxAttribute.Copy()
            End With
            Return result
        End Function

        ''' <summary>
        ''' 他のインスタンスと内容が同一かチェックする
        ''' </summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' With objInfo dereferences the argument, so passing Nothing raises a
            ' NullReferenceException. String.Equals is ordinal and case-sensitive, so "Box" and
            ' "box" differ. The attribute check runs only when the names match.
            With objInfo
                If Me.BoxName.Equals(.BoxName) = False Then Return False
                If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return False
                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' 作成者情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")> _
    Public Class CCreateInf

        ''' <summary>ユーザー名</summary>
        Private myUserName As String
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>作成者名</summary>
        Private myCreatorName As String
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property

        ''' <summary>作成日時</summary>
        Private myTime As CCommonTime
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The defaults keep every member non-Nothing, which Copy and Equals rely on because
            ' neither checks for Nothing.
            myUserName = ""
            myCreatorName = ""
            myTime = New CCommonTime
        End Sub

        ''' <summary>
        ''' インスタンスの内容をコピーする
        ''' </summary>
        ''' <returns>コピー済みのインスタンス</returns>
        Public Function Copy() As CCreateInf
            Dim result As New CCreateInf
            With result
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Time is the only member that is not a string, so it is filled from
                ' CCommonTime.Copy rather than by sharing the source reference.
                .Time = Me.Time.Copy()
            End With
            Return result
        End Function

        ''' <summary>他のインスタンスと内容が同一かチェックする</summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' The checks run in the order user name, creator name, time, and the first mismatch
            ' returns False. A Nothing argument throws when With dereferences it.
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False
                Return True
            End With
        End Function

    End Class


    ''' <summary>
    ''' 固有のボックス設定情報（ユーザーボックス・関連ボックス）
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo
        ''' <summary>
        ''' ボックスID
        ''' </summary>
        Dim myBoxID As String = ""
        ''' <summary>
        ''' BoxID is kept as text. GetEmptyBoxId converts every BoxID in a CUserBoxList with
        ''' Convert.ToInt64, and ItemByBoxId treats Nothing, "" and "0" as no ID.
        ''' </summary>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property

        ''' <summary>ボックス名称</summary>
        Dim myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property


        '--------- ボックス共通部分 ---------------
        ''' <summary>
        ''' ボックス共通部分
        ''' </summary>
        Private myComInf As New CCommonBoxInf
        ''' <summary>
        ''' The setter accepts Nothing without a check. Copy, Equals and the package record all
        ''' dereference ComInf or CreateInf, so those members must stay set.
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property

        'BoxAttribe.BoxTypeSaveAsに依る(ユーザボックス)
        ''' <summary>
        ''' ボックスパスワード
        ''' </summary>
        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        'Genユーザーボックスの場合、
        '　Genユーザーボックス：”Other” 
        '　　　　FilingNavi4画面上は「GenユーザーBox」と表示
        '　TimeStamp以外：”TimeStamp”
        '　　　　FilingNavi4画上は「定型文文書-日付番号」表示
        ''' <summary>
        ''' 用途
        ''' </summary>
        Private mySearchKey As String = "Other"
        ''' <summary>
        ''' The default is "Other". GetPackageDataRecord writes this value unchanged into the
        ''' BoxInfoSearchKey column.
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' WellUse
        ''' </summary>
        Private myWellUse As String = "False"
        ''' <summary>
        ''' The flag is held as the text "False" or another string, not as a Boolean, so Equals
        ''' compares the text case-sensitively.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' 通信用パスワード
        ''' </summary>
        Private myCommunicationPassword As String = ""
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' データ保存期間
        ''' </summary>
        Private myLifeTime As String = "0"
        ''' <summary>
        ''' The retention period is text, with "0" as the default. GetPackageDataRecord does not
        ''' write it; the BoxInfoLifeTime and BoxInfoLifeTimeMinute columns stay empty.
        ''' </summary>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property


        '------------共通の部分 ------------
        ''' <summary>
        ''' 作成者情報
        ''' </summary>
        Private myCreateInf As New CCreateInf
        ''' <summary>
        ''' CreateInf.UserName acts as the box owner. ItemByOwner matches against it, and
        ''' GetPackageDataRecord writes it into the BoxOwnerUserName column.
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property

        ''' <summary>
        ''' 承認パスワード
        ''' </summary>
        Private myValidPassword As String = ""
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス収容可能件数
        ''' </summary>
        Private myNumberOfFile As String = ""
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバー名
        ''' </summary>
        Private myServerName As String = ""
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        ''' <summary>
        ''' バックアップ発行用デバイス識別ID
        ''' </summary>
        Private myTrackID As String = ""
        ''' <summary>
        ''' ItemByTrackID returns a copy of every box whose TrackID equals this value exactly.
        ''' </summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' A new box starts as NotRegistered. None of IsEntry, IsEdited, IsError or IsDeleted
        ''' accepts that state, so IsExist is False until the flag changes.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>常にオンの固定値</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>常にオフの固定値</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 強制メモリ受信可能ボックス
        ''' </summary>
        Private myGenFormatAutoCnv As String = COMMON_OFF
        ''' <summary>
        ''' This string is the form that is serialized. IsGenFormatAutoCnv is marked XmlIgnore and
        ''' only converts to and from this field.
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスの内容をコピーする
        ''' </summary>
        ''' <returns>コピー済みのインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo

            ' EditFlag is copied with the other fields, so IsEntry, IsEdited, IsError and IsExist
            ' on a copy give the same answers as on the source, and this applies to the results
            ' of ItemByBoxId, ItemByOwner, ItemByTrackID and the list Copy methods.
            Dim result As New CBoxInfo

            With result
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' Each nested object is filled from its own Copy so the result does not hold the
                ' source's references. Every other member is an immutable string or an enum value,
                ' so it is assigned directly.
                .ComInf = Me.ComInf.Copy()
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy()
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                .EditFlag = Me.EditFlag
            End With

            Return result

        End Function

        ''' <summary>
        ''' 他のインスタンスと内容が同一かチェックする
        ''' </summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Fourteen members are compared in declaration order. EditFlag is not one of them, so
            ' a copy whose flag was later changed still equals its source. Only a call typed as
            ' CBoxInfo picks this overload; Object.Equals is not overridden, so list methods such
            ' as IndexOf and Contains compare references.
            With objInfo
                If Me.BoxID.Equals(.BoxID) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.ComInf.Equals(.ComInf) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.Equals(.WellUse) = False Then Return False
                If Me.CommunicationPassword.Equals(.CommunicationPassword) = False Then Return False
                If Me.LifeTime.Equals(.LifeTime) = False Then Return False
                If Me.CreateInf.Equals(.CreateInf) = False Then Return False
                If Me.ValidPassword.Equals(.ValidPassword) = False Then Return False
                If Me.NumberOfFile.Equals(.NumberOfFile) = False Then Return False
                If Me.ServerName.Equals(.ServerName) = False Then Return False
                If Me.TrackID.Equals(.TrackID) = False Then Return False
                If Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' The order of these names sets the column order of the package header.
        ''' GetPackageDataRecord must append its values in the same order for the columns to line
        ''' up.
        ''' </summary>
        Shared Private m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the first use of a shared member or the first
        ''' instance. GetPackageHeader therefore always sees the ten names added here.
        ''' </summary>
        Shared Sub New()

            '出力データ列
            m_PackageDataName.Add("BoxInfoBoxID")                        '3. ユーザボックスIDを出力する。
            m_PackageDataName.Add("BoxOwnerUserName")               '4. ボックス所有者を出力する。
            m_PackageDataName.Add("BoxOwnerServerIndex")            '5. ボックス所有者のサーバー番号を出力する。
            m_PackageDataName.Add("BoxOwnerDirectServerName")            '5. ボックス所有者のDirectサーバー名を出力する。
            m_PackageDataName.Add("CreateConditionAuto")                '6. ボックスの作成条件（オートボックス作成）を出力する。
            m_PackageDataName.Add("BoxInfoBoxName")                       '7. ユーザボックス名称を出力する。
            m_PackageDataName.Add("BoxInfoBoxPassword")                  '8. ボックスパスワードを出力する。
            m_PackageDataName.Add("BoxInfoSearchKey")                 '9. 用途を出力する。
            m_PackageDataName.Add("BoxInfoLifeTime")                 '10. データ保存時間(時間単位)を出力する。
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")              '11. 追加情報(BoxInfoLifeTime)として分単位を出力する。

        End Sub

        ''' <summary>ヘッダーを返す</summary>
        ''' <returns>ヘッダー文字列</returns>
        Public Overloads Shared Function GetPackageHeader() As String

            Dim sb As New System.Text.StringBuilder()
            Dim i As Integer
            ' The loop writes all names but the last, each followed by a tab, and then the last
            ' name with no tab. Ten names give nine separators.
            For i = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(i) + vbTab)
            Next i
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return sb.ToString()

        End Function

        ''' <summary>
        ''' データレコードを返す
        ''' </summary>
        ''' <returns>データ文字列</returns>
        ''' <remarks></remarks>
        Public Overloads Function GetPackageDataRecord() As String

            Dim sb As New System.Text.StringBuilder()

            ' The values follow the header order: BoxID, the owner from CreateInf.UserName, two
            ' empty server columns, a fixed auto-create value, Name, Password as stored,
            ' SearchKey, and two empty retention columns.
            sb.Append(BoxID + vbTab) '3
            sb.Append(Me.CreateInf.UserName + vbTab) '4
            sb.Append(vbTab) '5
            sb.Append(vbTab) '5
            ' Boolean.TrueString is the constant "True", so the CreateConditionAuto column has the
            ' same value for every box.
            sb.Append(Boolean.TrueString + vbTab) '6
            sb.Append(Name + vbTab) '7
            sb.Append(Password + vbTab) '8
            sb.Append(SearchKey + vbTab) '9
            sb.Append(vbTab) '10
            sb.Append(vbTab) '11

            Return sb.ToString()

        End Function


        ''' <summary>登録対象状態かを調べる</summary>
        ''' <returns>登録対象ならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry together with the three edit states. Every other flag,
            ' including the default NotRegistered and both error states, returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted, _
                        CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集系の状態かを調べる</summary>
        ''' <returns>編集系ならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' This is the same set as IsEntry but without Registered. A box that was only
            ' registered and never changed therefore counts as an entry but not as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー状態を調べる</summary>
        ''' <returns>エラーならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states return True. They are kept apart from IsEntry, and IsExist
            ' combines the two checks.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                        CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>存在させてたい状態かを調べる</summary>
        ''' <returns>存在状態ならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or is not short-circuiting, so both checks always run; both only read the flag. For
            ' example, Registered gives True through IsEntry, OnErrorDuplicate gives True through
            ' IsError, and NotRegistered gives False.
            Dim result As Boolean = Me.IsEntry() Or Me.IsError()
            Return result
        End Function

        ''' <summary>削除対象かを調べる</summary>
        ''' <returns></returns>
        Public Function IsDeleted() As Boolean
            ' Deleted also makes IsEntry, IsEdited and IsExist return True, so a caller that must
            ' leave deleted boxes out has to test this separately.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ジェネリックボックスは「On」か「Off」で入ってこない。そのため、入ってきた文字を「True」か「False」に変換してセットする。
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' The getter writes "Off" back to the field when the field is Nothing or "", so
                ' reading this property changes what GenFormatAutoCnv returns and what is
                ' serialized afterwards.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF ' 起動不可能とする
                End If
                ' The comparison is ordinal and exact. "On" gives True, while "on", "ON" and
                ' "True" all give False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Any True stores COMMON_ON and leaves at once, and any False stores COMMON_OFF,
                ' so the field never holds another value after a set.
                If Value Then
                    myGenFormatAutoCnv = COMMON_ON
                    Exit Property
                End If
                myGenFormatAutoCnv = COMMON_OFF
            End Set
        End Property
    End Class

    ''' <summary>
    ''' システムボックス設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")>
    Public Class CSystemBoxConfiguration
        ''' <summary>
        ''' 原稿再送信
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' All five settings are created where they are declared, so the empty constructor still
        ''' yields an object on which Copy and Equals can call into every member.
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
        ''' ポーリング送信
        ''' </summary>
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
        ''' 送信原稿確認印刷設定
        ''' </summary>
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
        ''' 保留原稿
        ''' </summary>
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
        ''' 強制メモリ受信
        ''' </summary>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスの内容をコピーする
        ''' </summary>
        ''' <returns>コピー済みのインスタンス</returns>
        Public Function Copy() As CSystemBoxConfiguration
            Dim result As New CSystemBoxConfiguration
            With result
                ' Each of the five settings is copied with its own Copy, so the result holds none
                ' of the source's setting objects.
                .Revival = Me.Revival.Copy()
                .PollingSend = Me.PollingSend.Copy()
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
            Return result
        End Function

        ''' <summary>他のインスタンスと内容が同一かチェックする</summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' The five settings are compared in declaration order and the first mismatch returns
            ' False. A Nothing argument or a setting set to Nothing throws instead.
            With objInfo
                If Me.Revival.Equals(.Revival) = False Then Return False        ' 原稿再送信
                If Me.PollingSend.Equals(.PollingSend) = False Then Return False        ' ポーリング送信
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False        ' 送信原稿確認印刷設定
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return False        ' 保留原稿
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False        ' 強制メモリ受信
                Return True
            End With
        End Function

    End Class
    ''' <summary>
    ''' システムボックス内の各設定を保持する
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")>
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' 有効/無効
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>
        ''' The on/off state is free text with "" as the default. Nothing here converts it, so
        ''' Equals compares the exact text.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 原稿数
        ''' </summary>
        Private myNumberOfDocument As String = ""
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 保存可能原稿数
        ''' </summary>
        Private myMaxNumberOfDocument As String = ""
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インスタンスの内容をコピーする
        ''' </summary>
        ''' <returns>コピー済みのインスタンス</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' The three members are immutable strings, so direct assignment gives a copy that is
            ' fully independent of the source.
            Dim result As New CSystemBoxConfigurationSetting
            With result
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return result
        End Function

        ''' <summary>他のインスタンスと内容が同一かチェックする</summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' All three comparisons are ordinal and case-sensitive, so "5" and "05" as document
            ' counts are different.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False        ' 有効/無効
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False        ' 原稿数
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False        ' 保存可能原稿数
                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' ユーザー作成の個人文書・共有文書・Wellボックスのリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")>
    Public Class CUserBoxList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The index goes straight to the inner list, so an index outside 0 to Count-1 throws from
        ''' CollectionBase. The getter returns the stored object itself, not a copy.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal pValue As CBoxInfo)
                Me.List(index) = pValue
            End Set
        End Property

        ''' <summary>リストに追加</summary>
        ''' <returns>追加したインデックス</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' The return value is the position of the new element, which is Count-1 after the
            ' call.
            Return Me.List.Add(value)
        End Function
        ''' <summary>指定のインスタンスがリスト内の何番目かを調べる</summary>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IList.IndexOf uses Object.Equals, which CBoxInfo does not override. Only the same
            ' instance is found, so a copy from ItemByBoxId gives -1 even when its content
            ' matches.
            Return Me.List.IndexOf(value)
        End Function
        ''' <summary>リストの指定の位置に挿入する</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>リストから削除する</summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Like IndexOf, this matches by reference, so removing a copy returned by the lookup
            ' methods does not remove the original element.
            Me.List.Remove(value)
        End Sub

        ''' <summary>リスト内に存在するかを調べる</summary>
        ''' <returns>存在時にTrue</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            ' Contains also matches by reference rather than through the CBoxInfo.Equals overload.
            Return Me.List.Contains(value)
        End Function

        ''' <summary>情報をコピーして返す</summary>
        ''' <returns>コピーしたリスト</returns>
        Public Function Copy() As CUserBoxList
            Dim result As CUserBoxList = New CUserBoxList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied, so the new list shares no CBoxInfo with this one. The
                ' copies keep the EditFlag of their source elements.
                result.Add(Me.Item(i).Copy())
            Next
            Return result
        End Function


        ''' <summary>
        ''' 他のインスタンスと内容が同一かチェックする
        ''' </summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Unlike the record Equals methods, a Nothing argument returns False here instead of
            ' throwing, and lists of different length return False before any element is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements are compared position by position with CBoxInfo.Equals. The same boxes
                ' in a different order give False, and a difference only in EditFlag does not.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function

        ''' <summary> 空いているボックスIDを取得する。</summary>
        ''' <param name="MaxCount">最大数</param>
        ''' <param name="BulletinBoardBoxIDList">掲示板ボックスID</param>
        ''' <returns>空きのボックスID</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As System.Collections.ArrayList) As System.Collections.ArrayList

            ' Every BoxID in the list is converted with Convert.ToInt64, so a BoxID that is not a
            ' decimal integer, "" included, throws a FormatException before any result is built.
            Dim usingBoxIDList As New System.Collections.ArrayList
            For i As Integer = 0 To Me.Count - 1

                usingBoxIDList.Add(System.Convert.ToInt64(Me.Item(i).BoxID))

            Next

            Dim resultList As New System.Collections.ArrayList

            ' Candidate IDs run upward from 1 to 10000. ArrayList.Contains compares boxed values
            ' with Equals, so BulletinBoardBoxIDList must hold Int64 values; a boxed Integer 3
            ' does not match the Int64 3 tested here.
            For id As Int64 = 1 To 10000

                If usingBoxIDList.Contains(id) = True Then Continue For
                If BulletinBoardBoxIDList.Contains(id) = True Then Continue For

                resultList.Add(id)

                ' The limit is checked after an ID is added. With MaxCount 3, used IDs 1, 2 and 4
                ' and bulletin ID 3, the result is 5, 6, 7. A MaxCount of zero or less still
                ' returns one ID, and fewer than MaxCount come back when the range runs out.
                If resultList.Count >= MaxCount Then Exit For

            Next

            Return resultList

        End Function

        ''' <summary>ボックスIDから情報のコピーを返す</summary>
        ''' <returns>一致する情報(なければNothing)</returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" return Nothing before the search. Otherwise the first exact
            ' match is returned as a copy, so changes to it do not reach the list; to change the
            ' stored box, use the indexer.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then Return Nothing
            For Each _info As CBoxInfo In Me.List
                If boxID.Equals(_info.BoxID) Then Return _info.Copy()
            Next
            Return Nothing
        End Function
        ''' <summary>所有者ユーザー名に一致する情報のコピーを返す</summary>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Nothing, "" or "0" returns Nothing, but a valid name with no matching owner returns
            ' an empty list, so callers must handle both. Every match is added as a copy, in list
            ' order.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then Return Nothing
            Dim result As CUserBoxList = New CUserBoxList()
            For Each _info As CBoxInfo In Me.List
                If ownerUserName.Equals(_info.CreateInf.UserName) Then
                    result.Add(_info.Copy())
                End If
            Next
            Return result
        End Function

        ''' <summary>トラックIDに一致する情報のコピーを返す</summary>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' This follows the same rules as ItemByOwner. Invalid input gives Nothing, no match
            ' gives an empty list, and each match is a copy.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then Return Nothing
            Dim result As CUserBoxList = New CUserBoxList()
            For Each _info As CBoxInfo In Me.List
                If trackID.Equals(_info.TrackID) Then
                    result.Add(_info.Copy())
                End If
            Next
            Return result
        End Function

        ''' <summary>編集系のステータスがあるかを調べる</summary>
        ''' <returns>編集系ならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' The loop returns True at the first element whose IsEdited is True. An empty list
            ' returns False.
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() Then Return True
            Next

            Return False
        End Function

        ''' <summary>エラーステータスがあるかを調べる</summary>
        ''' <returns>エラーならTrue</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' The loop returns True at the first element in either error state. An empty list
            ' returns False.
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then Return True
            Next

            Return False
        End Function

    End Class

    ''' <summary>
    ''' 「関連付けグループのグループメンバーのボックス」を保持するクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")>
    Public Class CRelayBoxList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' As in CUserBoxList, an index out of range throws, and the getter returns the stored
        ''' instance rather than a copy.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal pValue As CBoxInfo)
                Me.List(index) = pValue
            End Set
        End Property

        ''' <summary>リストに追加</summary>
        ''' <returns>追加したインデックス</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function
        ''' <summary>指定のインスタンスがリスト内の何番目かを調べる</summary>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Remove and Contains in this list match by reference, because CBoxInfo does
            ' not override Object.Equals.
            Return Me.List.IndexOf(value)
        End Function
        ''' <summary>リストの指定の位置に挿入する</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>リストから削除する</summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>リスト内に存在するかを調べる</summary>
        ''' <returns>存在時にTrue</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>情報をコピーして返す</summary>
        ''' <returns>コピーしたリスト</returns>
        Public Function Copy() As CRelayBoxList
            Dim result As CRelayBoxList = New CRelayBoxList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied, so the new list shares no CBoxInfo with this one and
                ' every copy keeps the EditFlag of its source element.
                result.Add(Me.Item(i).Copy())
            Next
            Return result
        End Function

        ''' <summary>
        ''' 他のインスタンスと内容が同一かチェックする
        ''' </summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Nothing or a different count returns False. Otherwise the elements are compared in
            ' order with CBoxInfo.Equals, which does not compare EditFlag.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

    End Class

    ''' <summary>
    ''' 「Public掲示板」をビュー単位でユーザー文書と別けて独立して情報を管理するため、
    ''' 個別に持つクラスを定義する
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The indexer works on the inner list directly. Out-of-range indexes throw, and the getter
        ''' gives the stored instance itself.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal pValue As CBoxInfo)
                Me.List(index) = pValue
            End Set
        End Property

        ''' <summary>リストに追加</summary>
        ''' <returns>追加したインデックス</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function
        ''' <summary>指定のインスタンスがリスト内の何番目かを調べる</summary>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Lookups here match by reference, so a box with equal content but a different
            ' instance gives -1.
            Return Me.List.IndexOf(value)
        End Function
        ''' <summary>リストの指定の位置に挿入する</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>リストから削除する</summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>リスト内に存在するかを調べる</summary>
        ''' <returns>存在時にTrue</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>情報をコピーして返す</summary>
        ''' <returns>コピーしたリスト</returns>
        Public Function Copy() As CBulletinBoardBoxList
            Dim result As CBulletinBoardBoxList = New CBulletinBoardBoxList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is copied, so the new list shares no CBoxInfo with this one and
                ' every copy keeps the EditFlag of its source element.
                result.Add(Me.Item(i).Copy())
            Next
            Return result
        End Function

        ''' <summary>
        ''' 他のインスタンスと内容が同一かチェックする
        ''' </summary>
        ''' <param name="objInfo">比較対象の他のインスタンス</param>
        ''' <returns>内容が同一ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean

            ' Nothing or a length mismatch returns False. The loop then compares positions in
            ' order, so the same boxes in a different order are not equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True

        End Function

    End Class
End Namespace
