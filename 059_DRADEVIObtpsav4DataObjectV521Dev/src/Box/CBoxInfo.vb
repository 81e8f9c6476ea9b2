' Holds one box's settings as string fields plus nested common-info and creation-info objects, and
' XmlSerializer writes it under the type name BoxInfo. Copy and Equals walk the same fourteen
' fields and hand the two nested objects to their own Copy and Equals. Neither touches the edit
' flag, so a copy starts as NotRegistered and equality ignores edit state. The edit flag alone
' drives IsEntry, IsEdited, IsError, IsExist and IsDeleted, which the box lists call per element.
' GetPackageHeader and GetPackageDataRecord build the tab-separated header and row of an external
' package export from a shared, fixed column list.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace Box

    ''' <summary>
    ''' Box情報クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType("BoxInfo")> _
    Public Class CBoxInfo

#Region "定数定義"
        ''' <summary>
        ''' Only these exact, case-sensitive strings are written to GenFormatAutoCnv by
        ''' IsGenFormatAutoCnv, and its getter treats any value other than COMMON_ON as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "変数定義"
        ''' <summary>
        ''' BoxID is held as text: CUserBoxList parses it to a number when it allocates free IDs,
        ''' and compares it as a string in ItemByBoxId.
        ''' </summary>
        Private myBoxID As String = ""                          'BOXID
        ''' <summary>
        ''' This field has no initializer. The constructor sets it to an empty string, so a new
        ''' instance never has a Nothing Name when Equals calls Name.Equals.
        ''' </summary>
        Private myName As String                                'BOX名
        Private myComInf As New CCommonBoxInf                   'ボックス共通情報
        ''' <summary>
        ''' Password and ValidPassword are separate fields, and only Password is written into the
        ''' package data record.
        ''' </summary>
        Private myPassword As String = ""                       'BOX認証パスワード情報
        ''' <summary>
        ''' Defaults to Other. Equals compares it ordinally, so a key that differs only in letter
        ''' case counts as a different key.
        ''' </summary>
        Private mySearchKey As String = "Other"                 'サーチキー
        Private myWellUse As String = "False"                   'よく使うボックス指定
        Private myCommunicationPassword As String = ""          '機器間パスワード
        ''' <summary>
        ''' A number kept as text. It is copied and compared, but GetPackageDataRecord does not
        ''' write it, and the lifetime columns there stay empty.
        ''' </summary>
        Private myLifeTime As String = "0"                      'カスタムBOXライフタイム
        Private myCreateInf As New CCreateInf                   'ボックス作成情報
        Private myValidPassword As String = ""                  'BOX認証パスワード
        Private myNumberOfFile As String = ""                   'ファイルの指定件数
        Private myServerName As String = ""                     'サーバ名
        Private myTrackID As String = ""                        'TrackID
        ''' <summary>
        ''' Copy does not carry this flag over and Equals does not compare it. The Is... state
        ''' checks below read it directly.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag             '編集フラグ
        ''' <summary>
        ''' The XML form carries this string. IsGenFormatAutoCnv, which is excluded from XML, gives
        ''' the Boolean view of the same value.
        ''' </summary>
        Private myGenFormatAutoCnv As String = COMMON_OFF
#End Region

#Region "プロパティ定義"
        ''' <summary>
        ''' BOX番号(1～10000)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property

        ''' <summary>
        ''' BOX名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス共通情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComInf As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property

        ''' <summary>
        ''' BOX認証パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' サーチキー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchKey As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' よく使うボックス指定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' 機器間パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunicationPassword As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property

        ''' <summary>
        ''' カスタムBOXライフタイム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LifeTime As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property

        ''' <summary>
        ''' ボックス作成情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreateInf As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property

        ''' <summary>
        ''' BOX認証パスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidPassword As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal value As String)
                myValidPassword = value
            End Set
        End Property

        ''' <summary>
        ''' ファイルの指定件数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfFile As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal value As String)
                myNumberOfFile = value
            End Set
        End Property

        ''' <summary>
        ''' サーバ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>
        ''' TrackID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ダウンロード用指定項目設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GenFormatAutoCnv As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                myGenFormatAutoCnv = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to rebuild instances. Every box
        ''' starts as NotRegistered, so IsEntry, IsError and IsExist all return False until a flag
        ''' is set.
        ''' </summary>
        Public Sub New()
            myName = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myGenFormatAutoCnv = COMMON_OFF
        End Sub
#End Region

#Region "ボックス情報を複製する関数"
        ''' <summary>
        ''' ボックス情報の複製を返す関数
        ''' </summary>
        ''' <returns>ボックス情報の複製</returns>
        ''' <remarks>ボックス情報の複製を返す関数</remarks>
        Public Function Copy() As CBoxInfo
            Dim objInfo As New CBoxInfo
            With objInfo
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' ComInf and CreateInf are duplicated through their own Copy, so the clone shares
                ' no nested object with this instance. Both must be non-Nothing here. Every other
                ' field is an immutable string and is assigned directly.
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
                ' EditFlag is not copied, so the result keeps the NotRegistered value set by its
                ' constructor.
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
            End With
            Return objInfo
        End Function

#End Region

#Region "ボックス情報の一致比較関数"
        ''' <summary>
        ''' 2つのボックス情報の比較結果を返す関数
        ''' </summary>
        ''' <param name="objInfo">比較するボックス情報</param>
        ''' <returns>2つのボックス情報が一致する場合true</returns>
        ''' <remarks>2つのボックス情報の比較結果を返す関数</remarks>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Fields are compared in declaration order and the first mismatch returns False.
            ' Strings use ordinal, case-sensitive comparison, and the nested objects use their own
            ' Equals. EditFlag is skipped, so a Modified box equals an unedited copy holding the
            ' same data.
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
            End With
            Return True
        End Function
#End Region

#Region "(対外PKG)ヘッダレコードを取得する関数"

        ''' <summary>
        ''' Shared column names for the package header. Their order must match the value order that
        ''' GetPackageDataRecord appends.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the class is first used, so the ten names are
        ''' always in place when GetPackageHeader reads them.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            With m_PackageDataName
                .Add("BoxInfoBoxID")
                .Add("BoxOwnerUserName")
                .Add("BoxOwnerServerIndex")
                .Add("BoxOwnerDirectServerName")
                .Add("CreateConditionAuto")
                .Add("BoxInfoBoxName")
                .Add("BoxInfoBoxPassword")
                .Add("BoxInfoSearchKey")
                .Add("BoxInfoLifeTime")
                .Add("BoxInfoLifeTimeMinute")
            End With
        End Sub

        ''' <summary>
        ''' 対外PKGのデータレコードのヘッダーを返す関数
        ''' </summary>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String

            ' The loop appends every name except the last with a tab after it, then appends the
            ' last one bare, so the ten names are separated by nine tabs.
            With New System.Text.StringBuilder
                For i As Integer = 0 To m_PackageDataName.Count - 2
                    .Append(m_PackageDataName(i) & ControlChars.Tab)
                Next
                .Append(m_PackageDataName(m_PackageDataName.Count - 1))

                Return .ToString
            End With

            '  BOX番号,ボックス所有者ユーザー名,ボックス所有者サーバーインデックス,ボックス所有者サーバー名,ボックス自動作成,ボックス名,認証パスワード,サーチキー,タイムアウト時間,ライフタイム

        End Function
#End Region

#Region "(対外PKG)データレコードを取得する関数"
        ''' <summary>
        ''' 対外PKGのデータレコードを返す関数
        ''' </summary>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Values are appended in header column order: BoxID, the owner user name from
            ' CreateInf, empty server index and server name, the text True for auto-creation, Name
            ' rather than ComInf.BoxName, Password, SearchKey, then empty lifetime and
            ' lifetime-minute columns.
            With New System.Text.StringBuilder

                .Append(BoxID & ControlChars.Tab)
                .Append(CreateInf.UserName & ControlChars.Tab)
                .Append("" & ControlChars.Tab)
                .Append("" & ControlChars.Tab)
                ' Boolean.TrueString is the fixed, culture-independent text True.
                .Append(Boolean.TrueString & ControlChars.Tab)
                .Append(Name & ControlChars.Tab)
                .Append(Password & ControlChars.Tab)
                .Append(SearchKey & ControlChars.Tab)
                .Append("" & ControlChars.Tab)
                .Append("" & ControlChars.Tab)

                Return .ToString
            End With


        End Function
#End Region

#Region "ボックス情報の状態がIsEntry判定かを返す関数"
        ''' <summary>
        ''' ボックス情報の状態がIsEntry判定かを返す関数
        ''' </summary>
        ''' <returns>エントリー状態ならtrue</returns>
        ''' <remarks>ボックス情報の状態がIsEntry判定かを返す関数</remarks>
        Public Function IsEntry() As Boolean

            ' The entry states are the three pending edits plus Registered. NotRegistered and both
            ' error states return False.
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
#End Region

#Region "ボックス情報の状態がIsEdited判定かを返す関数"
        ''' <summary>
        ''' ボックス情報の状態がIsEdited判定かを返す関数
        ''' </summary>
        ''' <returns>編集状態ならtrue</returns>
        ''' <remarks>ボックス情報の状態がIsEdited判定かを返す関数</remarks>
        Public Function IsEdited() As Boolean

            ' Same as IsEntry without Registered, so only pending changes count as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "ボックス情報の状態がIsError判定かを返す関数"
        ''' <summary>
        ''' ボックス情報の状態がIsError判定かを返す関数
        ''' </summary>
        ''' <returns>エラー状態ならtrue</returns>
        ''' <remarks>ボックス情報の状態がIsError判定かを返す関数</remarks>
        Public Function IsError() As Boolean

            ' Both error flags count, including the duplicate case.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region


#Region "ボックス情報の状態がIsExist判定かを返す関数"
        ''' <summary>
        ''' ボックス情報の状態がIsExist判定かを返す関数
        ''' </summary>
        ''' <returns>エントリー状態またはエラー状態ならtrue</returns>
        ''' <remarks>ボックス情報の状態がIsExist判定かを返す関数</remarks>
        Public Function IsExist() As Boolean

            ' Or evaluates both calls, but each only reads myEditFlag, so nothing changes as a
            ' side effect. A box exists in any entry or error state, and only states in neither
            ' set, such as NotRegistered, return False.
            Return IsEntry() Or IsError()

        End Function
#End Region

#Region "ボックス情報の状態がDeleted判定かを返す関数"
        ''' <summary>
        ''' ボックス情報の状態がDeleted判定かを返す関数
        ''' </summary>
        ''' <returns>削除状態ならtrue</returns>
        ''' <remarks>ボックス情報の状態がDeleted判定かを返す関数</remarks>
        Public Function IsDeleted() As Boolean

            ' Deleted is also counted by IsEntry and IsEdited, so a deleted box still counts as
            ' existing until it is removed from its list.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function
#End Region

#Region "ダウンロード用指定項目設定プロパティ"
        ''' <summary>
        ''' XmlIgnore keeps this derived view out of the XML, leaving GenFormatAutoCnv as the only
        ''' serialized form of the setting.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv As Boolean
            Get
                ' The getter writes back: a Nothing or empty value is normalized to COMMON_OFF.
                ' Reading this property can therefore change GenFormatAutoCnv, and what Equals
                ' sees afterwards.
                If String.IsNullOrEmpty(Me.myGenFormatAutoCnv) Then
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The comparison is exact, so a stored value of on or ON reads as False.
                If Me.myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myGenFormatAutoCnv = COMMON_ON
                Else
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
