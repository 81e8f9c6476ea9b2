' Keeps an ordered list of CFeedTrayStatus entries on top of CollectionBase, with typed add,
' insert, remove, search and indexed access. Copy builds a new list of copied entries. Equals
' compares two lists position by position through CFeedTrayStatus.Equals. CollectionBase
' validation rejects Nothing on add, insert, indexed set and remove, so stored entries are never
' Nothing.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' 給紙トレイステータス情報リストを管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList : Inherits Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' 給紙トレイステータスリスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' コレクションのインデクサ
        ''' </summary>
        ''' <param name="index">設定インデックス</param>
        ''' <value>設定内容</value>
        ''' <returns>設定内容</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                ' Entries can only arrive through the typed members, so the DirectCast always
                ' matches. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return DirectCast(List(index), CFeedTrayStatus)
            End Get
            Set(ByVal value As CFeedTrayStatus)
                List(index) = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' リストへの追加
        ''' </summary>
        ''' <param name="value">設定インスタンス</param>
        ''' <returns>追加したインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' Returns the position of the new entry, which is the old Count; adding to a list of
            ' two entries returns 2.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定インデクスの取得
        ''' </summary>
        ''' <param name="value">設定内容</param>
        ''' <returns>指定した設定内容の格納されているインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            ' Searches with the list's object equality, not the typed Equals overload of
            ' CFeedTrayStatus, and returns -1 when the entry is absent; Contains and Remove match
            ' the same way.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リストへのインスタンス挿入
        ''' </summary>
        ''' <param name="index">設定インデックス</param>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            ' Index may run from 0 to Count; inserting at Count appends, and entries at or after
            ' index move up one place.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストからの情報削除
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As CFeedTrayStatus)
            ' CollectionBase throws ArgumentException when the entry is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 設定情報の検索
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns>True 含まれている， False 含まれていない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFeedTrayStatusList
            Dim mySelf As New CFeedTrayStatusList
            ' For an empty list the loop runs zero times and yields an empty copy. Each entry goes
            ' through its own Copy, so the two lists share no tray objects.
            For Counter As Integer = 0 To Count - 1
                mySelf.Add(Me.Item(Counter).Copy)
            Next
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Differing counts end the check at once, so 2 entries against 3 gives False. Two
            ' empty lists pass this test and skip the loop, giving True.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For Counter As Integer = 0 To Me.Count - 1
                ' Order matters: the same trays in a different order compare unequal. The
                ' argument's entry is the one whose Equals runs against ours.
                If objInfo.Item(Counter).Equals(Me.Item(Counter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

End Namespace
