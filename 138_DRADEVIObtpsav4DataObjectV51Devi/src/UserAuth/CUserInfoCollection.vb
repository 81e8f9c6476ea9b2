' Keeps CUserInfo entries in list order on top of CollectionBase, with typed access, deep copy and
' position-by-position comparison. List-wide queries work by asking each entry about its edit flag
' or stored data. Copy, and Clone through it, build a new collection from each entry's Copy
' result; VersionKey, Clone and DataCount fulfil the copy-paste interface.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace UserAuth

    ''' <summary>ユーザー情報群 クラス(共通コンテナ)</summary>
    <XmlType(Namespace:="DataObjectV51.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>ユーザー情報群 クラス(デフォルトコンストラクタ)</summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>項目振り分け用インデクサ</summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                ' The stored object is cast back to CUserInfo on every read.
                Return CType(Me.List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                Me.List(index) = value
            End Set
        End Property
        ''' <summary>リストに情報を追加 インデクス結果を返す</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>オブジェクトのindex取得</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CUserInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>オブジェクトの存在確認</summary>
        ''' <param name="value"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>Copy</summary>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            ' Entries are copied in index order through CUserInfo.Copy, so the new collection
            ' holds new CUserInfo objects in the same positions.
            Dim _new As New CUserInfoCollection
            For i As Integer = 0 To Me.Count - 1 Step 1
                _new.Add(Me.Item(i).Copy)
            Next
            Return _new
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            ' Returns False for Nothing or a different count, and otherwise compares entries pair
            ' by pair at the same index. The same entries in another order are therefore unequal,
            ' and each comparison uses CUserInfo.Equals, which ignores edit flags.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>認証ユーザー番号による項目振り分け用インデクサ</summary>
        ''' <param name="AuthNo"></param>
        ''' <value></value>
        ''' <returns>CUserInfo</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                ' Linear scan that returns the first entry whose AuthNo text is numeric and
                ' converts to the requested number. Entries with non-numeric numbers are skipped,
                ' and Nothing is returned when no entry matches.
                For i As Integer = 0 To Me.Count - 1
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>登録されている項目数を取得</summary>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Only entries flagged Registered are counted; Modified or Appended entries are not,
            ' even though IsEntry treats them as present.
            Dim _count As Integer = 0
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    _count += 1
                End If
            Next
            Return _count
        End Function

        ''' <summary>エラー項目が存在するか検索</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first entry whose flag is OnError or OnErrorDuplicate.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>項目が編集されているか検索</summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first entry flagged Modified, Appended or Deleted.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Me.Item(i).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>更新時のカードIDの重複チェック</summary>
        ''' <param name="listIdx"></param>
        ''' <param name="CardAuthID"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Returns False as soon as any other entry that is not deleted holds exactly the same
            ' AuthData text, and True otherwise. True therefore means the ID is not in use
            ' elsewhere. The entry at listIdx is skipped so an entry being updated is not compared
            ' with itself.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted Then
                    If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            Next
            Return True
        End Function

#Region "バージョンキー取得定義"
        ''' <summary>バージョンキー取得定義</summary>
        ''' <returns>保存したバージョンキー</returns>
        ''' <remarks></remarks>
        Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' This fixed key identifies the data-object version of copied data.
            Return "DataObjectV51"
        End Function
#End Region

#Region "クローン作成定義"
        ''' <summary>クローン作成定義</summary>
        ''' <returns>クラス情報</returns>
        ''' <remarks></remarks>
        Function [Clone]() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' A clone is the deep Copy result, never this instance.
            Return Copy()
        End Function
#End Region

#Region "シリアライズ情報を取得定義"
        ''' <summary>シリアライズ情報を取得定義</summary>
        ''' <param name="info">情報取得先</param>
        ''' <param name="context">コンテキスト情報</param>
        ''' <remarks></remarks>
        Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the type is recorded; no entry data is written to the SerializationInfo.
            info.SetType(GetType(CUserInfoCollection))
        End Sub
#End Region

#Region "データ数取得定義"
        ''' <summary>
        ''' データ数取得定義
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Reports the current number of entries.
            DataCount = Count
        End Function
#End Region

    End Class

End Namespace
