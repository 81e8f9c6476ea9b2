' Holds one Box's settings, mostly as text, together with a nested common part and a creator
' record, in a shape XmlSerializer maps to the type name BoxInfo. The constructor gives every
' field a non-null default, which Copy and Equals rely on because they call methods on each member
' without checking for Nothing. Copy and Equals recurse into CCommonBoxInf and CCreateInf through
' their own Copy and Equals. A shared table of ten column names, filled once by the shared
' constructor, yields the tab-separated export header, and GetPackageDataRecord writes one row in
' the same column order. The edit-state flag alone drives the IsEntry, IsEdited, IsError, IsExist
' and IsDeleted queries.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace Box
    ''' <summary>Box機能情報格納クラス</summary>
    <XmlType("BoxInfo")> _
    Public Class CBoxInfo
        ''' <summary>BoxID</summary>
        Private myBoxID As String
        ''' <summary>Box名称</summary>
        Private myName As String

        ''' <summary>共通部</summary>
        Private myComInf As CCommonBoxInf
        ''' <summary>パスワード</summary>
        Private myPassword As String
        ''' <summary>検索鍵</summary>
        Private mySearchKey As String
        ''' <summary>外部記憶装置の接続や拡張機能の設定の有無</summary>
        Private myWellUse As String
        ''' <summary>通信パスワード</summary>
        Private myCommunicationPassword As String
        ''' <summary>ファイル保持日数</summary>
        Private myLifeTime As String
        ''' <summary>作成者情報</summary>
        Private myCreateInf As CCreateInf
        ''' <summary>入力パスワード</summary>
        Private myValidPassword As String
        ''' <summary>Box内ファイル数</summary>
        Private myNumberOfFile As String
        ''' <summary>HDD内でのサーバー名</summary>
        Private myServerName As String
        ''' <summary>TrackID</summary>
        Private myTrackID As String

        ''' <summary>編集状態</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>書式変換オート設定要求用</summary>
        Private myGenFormatAutoCnv As String

        ''' <summary>Import・Export要素名格納用配列</summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>On設定</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Off設定</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>BoxID
        ''' </summary>
        Public Property BoxID() As String
            Get
                ' CUserBoxList.ItemByBoxId matches this text exactly, and
                ' CUserBoxList.GetEmptyBoxId passes it to Convert.ToInt64, so boxes in that list
                ' need a numeric ID such as "12"; the empty default raises FormatException there.
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                ' Nothing is accepted here, but Equals calls BoxID.Equals on this instance, so a
                ' Nothing value makes Equals raise NullReferenceException; the same holds for
                ' every string property of this class.
                myBoxID = Value
            End Set
        End Property
        ''' <summary>Box名称
        ''' </summary>
        Public Property Name() As String
            Get
                ' Written unchanged as column 5 (BoxInfoBoxName) of the export record.
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>共通部
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                ' Copy calls ComInf.Copy and Equals calls ComInf.Equals, so this must not be set
                ' to Nothing.
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        ''' <summary>パスワード
        ''' </summary>
        Public Property Password() As String
            Get
                ' Written unchanged as column 6 (BoxInfoBoxPassword) of the export record.
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>検索鍵
        ''' </summary>
        Public Property SearchKey() As String
            Get
                ' Starts as "Other" and is written as column 7 (BoxInfoSearchKey) of the export
                ' record.
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>外部記憶装置の接続や拡張機能の設定の有無
        ''' </summary>
        Public Property WellUse() As String
            Get
                ' Kept as text rather than Boolean; the constructor stores "False", and Equals
                ' compares it case-sensitively, so "false" and "False" count as different.
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>通信パスワード
        ''' </summary>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        ''' <summary>ファイル保持日数
        ''' </summary>
        Public Property LifeTime() As String
            Get
                ' Text with default "0"; the export record leaves its columns 8 and 9
                ' (BoxInfoLifeTime, BoxInfoLifeTimeMinute) empty instead of writing this value.
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property
        ''' <summary>作成者情報
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                ' Its UserName becomes column 1 (BoxOwnerUserName) of the export record and is the
                ' key CUserBoxList.ItemByOwner matches on; it must not be Nothing because Copy and
                ' Equals call into it.
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        ''' <summary>入力パスワード
        ''' </summary>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property
        ''' <summary>Box内ファイル数
        ''' </summary>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property
        ''' <summary>HDD内でのサーバー名
        ''' </summary>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        ''' <summary>TrackID
        ''' </summary>
        Public Property TrackID() As String
            Get
                ' CUserBoxList.ItemByTrackID matches this text exactly.
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>編集状態
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' Read by the five state queries below; Copy does not carry it over and Equals
                ' does not compare it.
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>書式変換オート設定要求用
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                ' Raw text behind IsGenFormatAutoCnv and the form that gets serialized, since that
                ' Boolean view carries XmlIgnore; the constructor stores COMMON_OFF.
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property


#Region "COMコンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Defaults are empty strings except SearchKey "Other", WellUse "False", LifeTime "0"
            ' and GenFormatAutoCnv "Off".
            myBoxID = ""
            ' Each instance gets its own nested objects, so edits to one box's common part or
            ' creator never reach another box.
            myComInf = New CCommonBoxInf()
            myPassword = ""
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf()
            myValidPassword = ""
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
            myName = ""
            ' NotRegistered appears in none of the state queries' case lists, so a new box answers
            ' False to all five.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myGenFormatAutoCnv = COMMON_OFF
        End Sub

        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CBoxInfo
            ' Builds a fresh instance and fills it property by property; nested objects go through
            ' their own Copy, while strings are shared, which is harmless because .NET strings are
            ' immutable.
            Dim obj As New CBoxInfo()
            With obj
                .BoxID = BoxID
                .Name = Name
                .ComInf = ComInf.Copy()
                .Password = Password
                .SearchKey = SearchKey
                .WellUse = WellUse
                .CommunicationPassword = CommunicationPassword
                .LifeTime = LifeTime
                .CreateInf = CreateInf.Copy()
                .ValidPassword = ValidPassword
                .NumberOfFile = NumberOfFile
                .ServerName = ServerName
                .TrackID = TrackID

                ' EditFlag is not assigned, so the copy keeps the constructor's NotRegistered
                ' state whatever the source's state was.
                .GenFormatAutoCnv = GenFormatAutoCnv
            End With

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean

            ' Compares fields in order with ordinal, case-sensitive String.Equals and returns
            ' False at the first difference; EditFlag is not compared. A Nothing objInfo raises
            ' NullReferenceException on the first member access, whereas a Nothing field only on
            ' objInfo's side just yields False.
            With objInfo
                If BoxID.Equals(.BoxID) = False Then Return False
                If Name.Equals(.Name) = False Then Return False
                ' Resolves to the typed Equals overload of CCommonBoxInf, which compares content.
                If ComInf.Equals(.ComInf) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If SearchKey.Equals(.SearchKey) = False Then Return False
                If WellUse.Equals(.WellUse) = False Then Return False
                If CommunicationPassword.Equals(.CommunicationPassword) = False Then Return False
                If LifeTime.Equals(.LifeTime) = False Then Return False
                ' Resolves to the typed Equals overload of CCreateInf, which compares content.
                If CreateInf.Equals(.CreateInf) = False Then Return False
                If ValidPassword.Equals(.ValidPassword) = False Then Return False
                If NumberOfFile.Equals(.NumberOfFile) = False Then Return False
                If ServerName.Equals(.ServerName) = False Then Return False
                If TrackID.Equals(.TrackID) = False Then Return False

                If GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then Return False

            End With

            Return True
        End Function

#End Region

#Region "Import・Export要素名定義"

        ''' <summary>Import・Export用配列フィールドの初期化</summary>
        Shared Sub New()

            ' The shared constructor runs once, before the first use of CBoxInfo; the trailing
            ' numbers are the column positions that GetPackageDataRecord follows.
            m_PackageDataName = New Specialized.StringCollection()
            m_PackageDataName.Add("BoxInfoBoxID") '0
            m_PackageDataName.Add("BoxOwnerUserName") '1
            m_PackageDataName.Add("BoxOwnerServerIndex") '2
            m_PackageDataName.Add("BoxOwnerDirectServerName") '3
            m_PackageDataName.Add("CreateConditionAuto") '4

            m_PackageDataName.Add("BoxInfoBoxName") '5
            m_PackageDataName.Add("BoxInfoBoxPassword") '6
            m_PackageDataName.Add("BoxInfoSearchKey") '7
            m_PackageDataName.Add("BoxInfoLifeTime") '8
            m_PackageDataName.Add("BoxInfoLifeTimeMinute") '9
        End Sub

        ''' <summary>Import・Export用ヘッダ文字列取得</summary>
        Public Shared Function GetPackageHeader() As String

            Dim newData As New Text.StringBuilder

            ' Appends every name but the last followed by a tab, so ten names give nine tabs:
            ' "BoxInfoBoxID", tab, "BoxOwnerUserName", tab, and so on up to
            ' "BoxInfoLifeTimeMinute".
            For i As Integer = 0 To (m_PackageDataName.Count - 2)
                newData.Append(m_PackageDataName(i) + vbTab)
            Next

            ' The last name is appended on its own, which keeps a tab off the end of the header.
            newData.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return newData.ToString()

        End Function

        ''' <summary>Import・Export用データレコード取得</summary>
        Public Function GetPackageDataRecord() As String

            Dim newData As New Text.StringBuilder

            ' Each value is followed by a tab, including the last, so the row ends in a tab;
            ' columns follow the header, starting with 0 BoxID and 1 owner user name.
            newData.Append(Me.BoxID + vbTab)
            newData.Append(Me.CreateInf.UserName + vbTab)
            ' Columns 2 and 3 (BoxOwnerServerIndex, BoxOwnerDirectServerName) stay empty.
            newData.Append(vbTab)
            newData.Append(vbTab)
            ' Column 4 (CreateConditionAuto) is always Boolean.TrueString, the text "True".
            newData.Append(Boolean.TrueString + vbTab)

            newData.Append(Me.Name + vbTab)
            newData.Append(Me.Password + vbTab)
            newData.Append(Me.SearchKey + vbTab)
            ' Columns 8 and 9, the two lifetime columns, stay empty.
            newData.Append(vbTab)
            newData.Append(vbTab)

            Return newData.ToString()

        End Function

#End Region

#Region "状態"

        ''' <summary>対象Boxが使用中であるかを返す
        ''' </summary>
        ''' <returns>True:対象Boxが使用中である
        '''          False:対象Boxが未使用である</returns>
        ''' <remarks>このメソッドは編集状態フラグにより行われる</remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as in use here although IsEdited excludes it; NotRegistered,
            ' OnError, OnErrorDuplicate and any other value give False.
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

        ''' <summary>対象Boxが編集されているかを返す
        ''' </summary>
        ''' <returns>True:対象Boxが編集されている
        '''          False:対象Boxが編集されていない</returns>
        ''' <remarks>このメソッドは編集状態フラグにより行われる</remarks>
        Public Function IsEdited() As Boolean
            ' Same states as IsEntry minus Registered, so an unchanged registered box is in use
            ' but not edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>対象Boxの入力された情報が不正であるかを返す
        ''' </summary>
        ''' <returns>True:入力された情報が不正である
        '''          False:入力された情報は不正でない</returns>
        ''' <remarks>このメソッドは編集状態フラグにより行われる</remarks>
        Public Function IsError() As Boolean
            ' Only the two error states give True; both make IsEntry and IsEdited False, so a box
            ' in error counts as neither in use nor edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>ドラフト値が存在するか返す
        ''' </summary>
        ''' <returns>True:ドラフト値が存在する
        '''         ，False:ドラフト値が存在しない</returns>
        ''' <remarks>編集状態フラグで判断する．</remarks>
        Public Function IsExist() As Boolean
            ' True for the four entry states and the two error states; Or evaluates both calls,
            ' which only read the flag.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>対象Boxが削除されているかを返す
        ''' </summary>
        ''' <returns>True:対象Boxが削除されている
        '''          False:対象Boxが削除されていない</returns>
        ''' <remarks>このメソッドは編集状態フラグにより行われる</remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted also makes IsEntry and IsEdited return True, so a deleted box still counts
            ' as in use and edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

#End Region


        ''' <summary>書式変換オートであるかをかえす
        ''' </summary>
        ''' <returns>Trueであれば、書式変換オート</returns>
        <XmlIgnoreAttribute()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' A read rewrites a Nothing or empty field to "Off", so GenFormatAutoCnv reports
                ' "Off" after this getter has run.
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If

                ' The match is exact and case-sensitive: "on", "ON" or any other text give False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Stores only the two constants, so a value written here always reads back the
                ' same through the getter.
                If Value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
