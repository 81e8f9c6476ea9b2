' Describes one box for XML serialization under the type name BoxInfo. It holds the box's ID,
' name, passwords, search key, lifetime, file count, server and track data, plus nested common and
' creation information. The constructor gives every field a usable default, so Copy and Equals can
' dereference them without checks. A shared, fixed list of column names drives GetPackageHeader,
' and GetPackageDataRecord emits one tab-separated row in that column order. The edit flag, which
' Equals ignores, is read by the Is predicates to classify the box as entered, edited, in error or
' deleted.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Box
    ''' <summary>
    ''' ボックス設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("BoxInfo")> _
    Public Class CBoxInfo

        '用途定数
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only two texts IsGenFormatAutoCnv writes into GenFormatAutoCnv. Its check
        ''' against "On" is case-sensitive.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#Region " Field Definitions "
        ''' <summary>ボックスID</summary>
        Private myBoxID As String
        ''' <summary>ボックス名</summary>
        Private myName As String
        ''' <summary>共通ボックス情報</summary>
        Private myComInf As CCommonBoxInf
        ''' <summary>ボックスパスワード</summary>
        Private myPassword As String
        ''' <summary>サーチキー</summary>
        Private mySearchKey As String
        ''' <summary>よく使うボックス</summary>
        Private myWellUse As String
        ''' <summary>外部パスワードポリシーの使用</summary>
        Private myCommunicationPassword As String
        ''' <summary>存続期間</summary>
        Private myLifeTime As String
        ''' <summary>作成情報</summary>
        Private myCreateInf As CCreateInf
        ''' <summary>バリッドパスワード</summary>
        Private myValidPassword As String
        ''' <summary>ファイル数</summary>
        Private myNumberOfFile As String
        ''' <summary>ボックスを作成したサーバ名</summary>
        Private myServerName As String
        ''' <summary>TrackID</summary>
        Private myTrackID As String
        ''' <summary>EditFlag</summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>GenFormatAutoCnv class member</summary>
        Private myGenFormatAutoCnv As String

        ''' <summary>Package data file header name collection.</summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
#End Region

#Region " Property Definitions "
        ''' <summary>
        ''' ボックスIDを返す
        ''' </summary>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックス名を返す
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 共通ボックス情報を返す
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                myComInf = value
            End Set
        End Property

        ''' <summary>
        ''' ボックスパスワードを返す
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' サーチキーを返す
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
        ''' よく使うボックスを返す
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
        ''' 外部パスワードポリシーの使用
        ''' </summary>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal value As String)
                myCommunicationPassword = value
            End Set
        End Property

        ''' <summary>
        ''' 存続期間を返す
        ''' </summary>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成情報を返す
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                myCreateInf = value
            End Set
        End Property

        ''' <summary>
        ''' バリッドパスワードを返す
        ''' </summary>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイル数を返す
        ''' </summary>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property

        ''' <summary>
        ''' ボックスを作成したサーバデータを返す
        ''' </summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        ''' <summary>
        ''' TrackIDを返す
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
        ''' EditFlagを返す
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>PS版画像形式自動変換を返す</summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property
#End Region

#Region " Constructor Definitions "
        ''' <summary>
        ''' Parameterless so the serializer can build instances. Every text field starts non-Nothing
        ''' and both nested objects are created, which Copy, Equals and GetPackageDataRecord depend
        ''' on.
        ''' </summary>
        Public Sub New()
            'Called by Deserialize() Method.
            myBoxID = String.Empty
            myComInf = New CCommonBoxInf
            myPassword = String.Empty
            mySearchKey = "Other"           'PMまでの初期値
            myWellUse = "False"             'PM までの初期値
            myCommunicationPassword = String.Empty
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = String.Empty
            myNumberOfFile = String.Empty
            myServerName = String.Empty
            myTrackID = String.Empty
            myName = String.Empty
            ' A new box starts as NotRegistered, for which IsEntry, IsEdited, IsError, IsExist and
            ' IsDeleted all return False.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' Defaults to Off, so IsGenFormatAutoCnv reads False until it is set.
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

#End Region

#Region " Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成するMethod.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CBoxInfo
            'generate copy instance
            Dim objInfo As New CBoxInfo

            'copy properties
            With objInfo
                .BoxID = BoxID
                .Name = Name
                ' The nested objects go through their own Copy. The strings and EditFlag are
                ' assigned directly, because strings are immutable and the flag is an enum value.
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
                ' The edit state is carried over to the copy even though Equals does not look at
                ' it.
                .EditFlag = EditFlag
                .GenFormatAutoCnv = GenFormatAutoCnv
            End With

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CBoxInfo</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' objInfo must not be Nothing. Fields are compared one by one, ordinally for text, and
            ' the first mismatch returns False. EditFlag is not compared, so a Modified box and a
            ' Registered box with the same data are equal.
            With objInfo

                If Me.BoxID.Equals(.BoxID) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                ' The nested comparisons use the Equals of CCommonBoxInf and CCreateInf, so those
                ' classes' rules decide part of this result.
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

        ''' <summary>
        ''' Runs once before the type is first used and fixes the column list. The order of these
        ''' Add calls is the header's column order and must match the value order in
        ''' GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()

            ' A single shared list, so every instance and both package methods see the same ten
            ' names.
            m_PackageDataName = New System.Collections.Specialized.StringCollection

            ' set field list of package file.
            m_PackageDataName.Add("BoxInfoBoxID")
            m_PackageDataName.Add("BoxOwnerUserName")
            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")

        End Sub

#Region "Package Data Processing..."

        ''' <summary>
        ''' Package Data File Header を取得します.
        ''' </summary>
        ''' <returns>Package Data File Header</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String

            Dim strHead As New System.Text.StringBuilder
            Dim i As Integer

            ' Appends every name but the last with a trailing tab: with ten names, i runs 0 to 8,
            ' giving nine tab-terminated names before the last. The final Item(Count - 1) relies
            ' on the list never being empty, which the shared constructor guarantees.
            For i = 0 To m_PackageDataName.Count - 2
                strHead.Append(m_PackageDataName.Item(i) & vbTab)
            Next

            ' 最後の一つはタブをつけない
            strHead.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return strHead.ToString

        End Function

        ''' <summary>
        ''' Package Data File 用のデータを取得します.
        ''' </summary>
        ''' <returns>Package Data</returns>
        ''' <remarks>BoxInfoに設定された順番に値を返します.</remarks>
        Public Function GetPackageDataRecord() As String
            Dim strRecord As New System.Text.StringBuilder

            ' Values are appended without escaping, so each must be free of tab characters to stay
            ' in its own column.
            strRecord.Append(Me.BoxID & vbTab)                        ' BoxID
            ' CreateInf must not be Nothing here, because its UserName fills the owner user-name
            ' column.
            strRecord.Append(Me.CreateInf.UserName & vbTab)         ' User Name
            ' The server index, direct server name and both lifetime columns are always written
            ' empty, whatever LifeTime holds. The auto-create column is always the text "True".
            strRecord.Append("" & vbTab)                              ' Box Owner Server Index
            strRecord.Append("" & vbTab)                              ' Box Owner Direct Server Name
            strRecord.Append(Boolean.TrueString & vbTab)              ' Create Condition Auto
            strRecord.Append(Me.Name & vbTab)                         ' Box Name / フォルダ名
            strRecord.Append(Me.Password & vbTab)                     ' Box Password
            strRecord.Append(Me.SearchKey & vbTab)                    ' Box Search Key
            strRecord.Append("" & vbTab)                              ' Box Life time
            strRecord.Append("" & vbTab)                              ' Box Life Time Minute

            ' The row holds ten values in header order, from BoxID to the lifetime-minute column.
            Return strRecord.ToString

        End Function

#End Region

#Region " Class Method Definitions "

        ''' <summary>
        ''' データ編集中かを返す
        ''' </summary>
        Public Function IsEntry() As Boolean

            ' Registered counts as an entry here but not in IsEdited. NotRegistered and the error
            ' flags give False.
            Select Case (myEditFlag)
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが編集されているかを返す
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' The same set as IsEntry minus Registered, so only pending changes count. For
            ' example, a Registered box gives IsEntry True but IsEdited False.
            Select Case (myEditFlag)
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データエラーが発生したかを返す
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only the two error flags count, and they are disjoint from the flags IsEntry
            ' accepts.
            Select Case (myEditFlag)
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データが存在するかを返す
        ''' </summary>
        ''' <remarks>
        ''' 1.5でIsEntryとIsErrorの演算がAndからOrに代わるため追加
        ''' </remarks>
        Public Function IsExist() As Boolean

            ' Or evaluates both calls. Because the two flag sets are disjoint, the result is True
            ' when either predicate is and False for NotRegistered.
            Return Me.IsEntry() Or Me.IsError()

        End Function

        ''' <summary>
        ''' データが削除されているかを返す
        ''' </summary>
        Public Function IsDeleted() As Boolean
            ' Only Deleted returns True. A Deleted box is still reported by IsEntry, IsEdited and
            ' IsExist.
            Select Case (myEditFlag)
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>PS版画像形式自動変換を返します.</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Excluded from XML, because its serialized form is GenFormatAutoCnv. When that
                ' field is Nothing or empty, the getter writes "Off" back into it, so reading this
                ' property can change the stored text, for example after deserializing an element
                ' with no value.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) = True Then
                    ' 値が空の場合、「OFF」とします.
                    myGenFormatAutoCnv = COMMON_OFF
                End If

                ' Ordinal, case-sensitive match: only the exact text "On" gives True, so "on" or
                ' "ON" read as False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the two constant texts, so a value set here reads back the same
                ' through this property and through XML.
                If Value = True Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class

End Namespace
