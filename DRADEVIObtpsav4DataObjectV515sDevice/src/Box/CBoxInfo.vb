' Holds one box's settings, mostly as strings, plus an edit state. The constructor fills every
' field, so Copy and Equals can run on a fresh instance without meeting Nothing. Copy and Equals
' walk the same fields, hand the nested parts to CCommonBoxInf and CCreateInf, and both leave
' EditFlag out. A shared constructor fixes the data-package column names once. GetPackageHeader
' joins those names into a tab-separated header, and GetPackageDataRecord writes one instance's
' values in that column order. The Is* methods map EditFlag to entry, edit, error and delete
' states, and IsGenFormatAutoCnv presents the On/Off text as a Boolean.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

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
        ''' Written as the first column of a data-package record.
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
        ''' Copy and Equals delegate to CCommonBoxInf. It must stay non-Nothing for either method to
        ''' work.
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
        ''' Defaults to "Other" in the constructor. Its text goes unchanged into the data-package
        ''' record.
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
        ''' Kept as the text "True" or "False", not a Boolean, so Equals compares it as a string.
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
        ''' Text, not a number. The constructor default "0" is the string, and GetPackageDataRecord
        ''' leaves this column blank whatever the field holds.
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
        ''' Copy and Equals delegate to CCreateInf. GetPackageDataRecord also reads
        ''' CreateInf.UserName, so this must not be Nothing.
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
        ''' Drives IsEntry, IsEdited, IsError, IsExist and IsDeleted. Copy and Equals both skip it:
        ''' a copy starts at NotRegistered, and two instances differing only in EditFlag are Equal.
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
        ''' The raw "On"/"Off" text that gets serialised. IsGenFormatAutoCnv is the Boolean view of
        ''' this same field.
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
            ' Every string gets a non-Nothing value here, because Equals calls String.Equals on
            ' each of them.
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
            ' A new box starts outside every entry and error state, so IsEntry, IsEdited, IsError
            ' and IsExist all return False.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' The default is the Off constant, so IsGenFormatAutoCnv starts as False.
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo
            ' The constructor already sets EditFlag to NotRegistered, and the copy keeps that
            ' value.
            Dim _retInst As New CBoxInfo
            With _retInst
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' Nested objects are copied through their own Copy instead of being shared.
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
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            With objInfo
                ' Ordinal, case-sensitive checks in field order, returning at the first
                ' difference. A Nothing argument raises NullReferenceException here.
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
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
            ' The order of these Add calls is the column order. GetPackageDataRecord must write
            ' values in exactly this sequence, so a new column needs an entry both here and there.
            m_PackageDataName.Add("BoxInfoBoxID")
            m_PackageDataName.Add("BoxOwnerUserName")
            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")    '追加
        End Sub

        ''' <summary>
        '''データパッケージのヘッダーを取得します。<br/>
        '''フィールド順は<see cref="CBoxInfo">CBoxInfo</see>クラス共有コンストラクタの定義依存
        ''' </summary>
        ''' <returns>先頭行用の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' The result is the ten names separated by tabs with no trailing tab.
            Dim _builder As New StringBuilder()
            Dim _i As Integer

            ' The loop stops one short of the last name so that the final append adds no tab. With
            ' ten names it runs for indexes 0 to 8, then index 9 is appended alone.
            For _i = 0 To m_PackageDataName.Count - 2
                _builder.Append(m_PackageDataName(_i) + vbTab)
            Next
            ' This assumes at least one name. The shared constructor always adds ten.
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
            ' Each of the ten values is followed by a tab, so the record ends with a tab after the
            ' last column.
            Dim _builder As New StringBuilder()

            'データヘッダー準拠のフィールド順にデータレコードを作成してください
            'データをタブ区切りでデータレコードを形成、日付系は使用方法のWEBヘルプに載っているフォーマットに準拠
            _builder.Append(BoxID + vbTab)
            ' Owner column. Reading UserName throws if CreateInf is Nothing.
            _builder.Append(CreateInf.UserName + vbTab)
            ' The two server columns are written empty.
            _builder.Append(vbTab)  'サーバインデックスがないので
            _builder.Append(vbTab)  'サーバ名がないので
            ' Writes the text "True" for CreateConditionAuto on every record.
            _builder.Append(Boolean.TrueString + vbTab)       'CreateConditionAutoは常にTrue
            _builder.Append(Name + vbTab)
            _builder.Append(Password + vbTab)
            _builder.Append(SearchKey + vbTab)
            ' Both lifetime columns are written empty, whatever LifeTime holds.
            _builder.Append(vbTab) 'BoxInfoLifeTimeがでないので
            _builder.Append(vbTab) 'BoxInfoLifeTimeMinuteがでないので


            Return _builder.ToString
        End Function


        ''' <summary>
        ''' 編集状態が登録系の場合にTrueを返す
        ''' </summary>
        ''' <returns></returns>
        Public Function IsEntry() As Boolean
            ' Registered, Modified, Appended and Deleted give True. NotRegistered, both error
            ' states and any other value give False.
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
            ' Differs from IsEntry only for Registered, which gives False here. Only Modified,
            ' Appended and Deleted count as edited.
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
            ' Only OnErrorDuplicate and OnError give True.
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
            ' True for Registered, Modified, Appended, Deleted, OnErrorDuplicate and OnError.
            ' False for NotRegistered and any unlisted value. Or evaluates both calls, which is
            ' harmless because neither has side effects.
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
            ' Deleted is the only state that gives True. Deleted also counts as entry, edited and
            ' existing in the methods above.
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
                ' The getter writes back to the field, turning Nothing or empty into "Off".
                ' Reading the property can therefore change what Equals and serialisation see
                ' next.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' Exact case-sensitive match, so "on" or any text other than "On" reads as False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is ever stored through this setter. The XmlIgnore above keeps
                ' this Boolean out of XML, so only GenFormatAutoCnv is serialised.
                If Value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
