' Describes one box as a set of text fields, two nested objects (common box info and creator info)
' and an edit-state flag, serialized to XML as type BoxInfo. Copy and Equals walk the same
' thirteen content fields and hand the nested objects to their own Copy and Equals; neither
' touches the edit flag. The shared GetPackageHeader and the instance GetPackageDataRecord build a
' tab-separated header line and a data line whose ten columns line up by position, so the two must
' change together. The Is* functions sort the edit flag into registered, edited, error, existing
' and deleted states.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Namespace Box
    ''' <summary>
    ''' BOXの共通情報
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo

        Private myBoxID As String
        Private myName As String
        Private myComInf As CCommonBoxInf
        Private myPassword As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds "True" or "False" as text. The constructor starts it at "False", and Equals
        ''' compares it as a string.
        ''' </summary>
        Private myWellUse As String
        Private myCommunicationPassword As String
        ''' <summary>
        ''' Kept as text, not as a number. It starts at "0", and because Equals compares strings,
        ''' "0" and "00" count as different values.
        ''' </summary>
        Private myLifeTime As String
        Private myCreateInf As CCreateInf
        Private myValidPassword As String
        Private myNumberOfFile As String
        Private myServerName As String
        Private myTrackID As String
        ''' <summary>
        ''' Edit state of the box. Only the Is* functions read it; Copy does not carry it over and
        ''' Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag

#Region "プロパティ"
        ''' <summary>BoxNo</summary>
        ''' <value>value</value>
        ''' <returns>BoxNo</returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal value As String)
                myBoxID = value
            End Set
        End Property

        ''' <summary>BOX名称</summary>
        ''' <value>value</value>
        ''' <returns>BOX名称</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>ID(ホストで使用)</summary>
        ''' <value>value</value>
        ''' <returns>ID(ホストで使用)</returns>
        ''' <remarks></remarks>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property

        ''' <summary>パスワード</summary>
        ''' <value>value</value>
        ''' <returns>パスワード</returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>検索キー</summary>
        ''' <value>value</value>
        ''' <returns>HP,User,Operation,Other</returns>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>よく使う</summary>
        ''' <value>value</value>
        ''' <returns>True,False</returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>送受信パスワード</summary>
        ''' <value>value</value>
        ''' <returns>送受信パスワード</returns>
        ''' <remarks></remarks>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property

        ''' <summary>寿命(分)</summary>
        ''' <value>value</value>
        ''' <returns>寿命(分)</returns>
        ''' <remarks></remarks>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property

        ''' <summary>作成者情報</summary>
        ''' <value>value</value>
        ''' <returns>作成者情報</returns>
        ''' <remarks></remarks>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property

        ''' <summary>パスワード設定フラグ</summary>
        ''' <value>value</value>
        ''' <returns>パスワード設定フラグ</returns>
        ''' <remarks></remarks>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal value As String)
                myValidPassword = value
            End Set
        End Property

        ''' <summary>文書数</summary>
        ''' <value>value</value>
        ''' <returns>文書数</returns>
        ''' <remarks></remarks>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal value As String)
                myNumberOfFile = value
            End Set
        End Property

        ''' <summary>サーバー名</summary>
        ''' <value>value</value>
        ''' <returns>サーバー名</returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>トラックID</summary>
        ''' <value>value</value>
        ''' <returns>トラックID</returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        ''' <summary>取得状態</summary>
        ''' <value>value</value>
        ''' <returns>取得状態</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region "コンストラクタ、デストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string starts at a non-Nothing value and both nested objects are created here.
            ' That lets Copy and Equals, which call members on them directly, work on any instance
            ' built by this constructor.
            myBoxID = ""
            myComInf = New CCommonBoxInf
            myPassword = ""
            ' The starting search key is "Other", one of the values listed for SearchKey.
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""

            ' 他形式の画面に合わせ、コンストラクタにBOX名デフォルト値を追記
            myName = ""

            ' A new box is NotRegistered, so IsEntry, IsEdited, IsError, IsExist and IsDeleted all
            ' return False until the flag is changed.
            myEditFlag = EEditFlag.NotRegistered
        End Sub
#End Region

#Region "インスタンスメソッド"
        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo
            ' Strings are assigned as they are. ComInf and CreateInf are replaced by what their
            ' own Copy returns instead of the same references, and both must be non-Nothing.
            ' EditFlag is not assigned, so the copy keeps the constructor's NotRegistered.
            Dim objCopy As New CBoxInfo

            With objCopy
                .BoxID = BoxID
                .Name = Name
                .ComInf = ComInf.Copy
                .Password = Password
                .SearchKey = SearchKey
                .WellUse = WellUse
                .CommunicationPassword = CommunicationPassword
                .LifeTime = LifeTime
                .CreateInf = CreateInf.Copy
                .ValidPassword = ValidPassword
                .NumberOfFile = NumberOfFile
                .ServerName = ServerName
                .TrackID = TrackID
            End With
            Return objCopy
        End Function


        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' objInfo, and every string and nested object on both sides, must be non-Nothing
            ' because members are read directly. Fields are compared in declaration order and the
            ' first mismatch returns False; strings are compared ordinally and case-sensitively.
            ' EditFlag is not compared, so a Registered box and a Modified box with the same
            ' content are equal.
            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' Calls the CCommonBoxInf overload, which compares the box name and then the
                ' attribute object.
                If Not Me.ComInf.Equals(.ComInf) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
                If Not Me.LifeTime.Equals(.LifeTime) Then Return False
                ' Calls the CCreateInf overload, which compares both names and then the time
                ' object.
                If Not Me.CreateInf.Equals(.CreateInf) Then Return False
                If Not Me.ValidPassword.Equals(.ValidPassword) Then Return False
                If Not Me.NumberOfFile.Equals(.NumberOfFile) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.TrackID.Equals(.TrackID) Then Return False
            End With

            Return True

        End Function

#End Region

#Region "クラスメソッド"

        ' スプレッドシートのヘッダー部に書き込む項目名称
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection() From _
        {"BoxInfoBoxID", "BoxOwnerUserName", "BoxOwnerServerIndex", "BoxOwnerDirectServerName", _
         "CreateConditionAuto", "BoxInfoBoxName", "BoxInfoBoxPassword", "BoxInfoSearchKey", "BoxInfoLifeTime", "BoxInfoLifeTimeMinute"}


        '-------------------------------------------------------------------------------
        '　機能：基本情報ヘッダ文字列生成
        '　引数：なし
        '　戻値：基本情報ヘッダ文字列
        '-------------------------------------------------------------------------------
        Public Shared Function GetPackageHeader() As String
            ' Joins the ten header names with one tab between each pair and none after the last.
            ' The result is BoxInfoBoxID, tab, BoxOwnerUserName, tab, and so on up to
            ' BoxInfoLifeTimeMinute, with nine tabs in all.
            Dim td As New System.Text.StringBuilder
            Dim intLoop As Integer

            ' The loop stops at Count - 2 so the final name can be appended without a tab. The
            ' list is private and only read in this class, so it keeps its ten names and index
            ' Count - 1 stays valid.
            For intLoop = 0 To m_PackageDataName.Count - 2
                td.Append(m_PackageDataName(intLoop) & vbTab)
            Next

            td.Append(m_PackageDataName(m_PackageDataName.Count - 1))


            Return td.ToString

        End Function


        '-------------------------------------------------------------------------------
        '　機能：BOXデータレコード生成
        '　引数：なし
        '　戻値：BOXデータレコード文字列
        '-------------------------------------------------------------------------------
        Public Function GetPackageDataRecord() As String
            ' Writes one value per header column, each followed by a tab, in the same order as
            ' m_PackageDataName. Example: BoxID "001", UserName "u1", Name "Box A", an empty
            ' Password and SearchKey "Other" give 001, u1, empty, empty, True, Box A, empty,
            ' Other, empty, empty.
            Dim td As New System.Text.StringBuilder

            td.Append(Me.BoxID & vbTab)                                         '<BoxInfosBoxID>
            ' CreateInf must be non-Nothing here. The owner column takes the creator's UserName,
            ' not CreatorName.
            td.Append(Me.CreateInf.UserName & vbTab)                            '<BoxOwnerUserName>
            td.Append("" & vbTab)                                               '<BoxOwnerServerIndex>
            td.Append("" & vbTab)                                               '<BoxOwnerDirectServerName>
            ' Boolean.TrueString is "True", so every record fills the auto-create column with
            ' "True" whatever the object's state.
            td.Append(Boolean.TrueString & vbTab)                               '<CreateConditionAuto>
            td.Append(Me.Name & vbTab)                                          '<BoxInfoBoxName>
            td.Append(Me.Password & vbTab)                                      '<BoxInfoBoxPassword>
            td.Append(Me.SearchKey & vbTab)                                     '<BoxInfosSearchKey>
            td.Append("" & vbTab)                                               '<BoxInfoLifeTime>
            td.Append("" & vbTab)                                               '<BoxInfoLifeTimeMinute>

            Return td.ToString
        End Function


#End Region

#Region "状態判定関数"
        ''' <summary>
        ''' 登録状態かを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Returns True for Modified, Appended, Deleted and Registered, and False for
            ' NotRegistered and the two error states. A flag value named in neither Case leaves
            ' the Select without a Return, and the function then yields False, the Boolean
            ' default.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted, _
                     EEditFlag.Registered
                    Return True

                Case EEditFlag.NotRegistered, _
                     EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return False

            End Select
        End Function
        ''' <summary>
        ''' 編集状態かを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry in that Registered counts as not edited: only pending changes
            ' (Modified, Appended, Deleted) return True. A value named in neither Case falls
            ' through to the default False.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True

                Case EEditFlag.NotRegistered, _
                     EEditFlag.Registered, _
                     EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' エラー中かを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Case Else makes every value other than the two error states return False.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 確定しているかを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both sides. The result is True for every named state except
            ' NotRegistered. For example, with OnError, IsEntry is False and IsError is True, so
            ' IsExist is True.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' 削除されているかを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted also counts as an entry and as edited. A deleted box therefore still returns
            ' True from IsEntry, IsEdited and IsExist, and only this function tells it apart.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region


    End Class
End Namespace
