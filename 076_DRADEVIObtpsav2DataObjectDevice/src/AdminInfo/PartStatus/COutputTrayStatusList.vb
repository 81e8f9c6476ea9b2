' Keeps an ordered list of COutputTray entries on CollectionBase with typed add, insert, remove,
' search and indexed access. Copy duplicates every entry through COutputTray.Copy, and Equals
' requires equal counts and equal entries at each position. CollectionBase validation refuses
' Nothing for add, insert, indexed set and remove, so the list never holds a Nothing entry.
Namespace AdminInfo.PartStatus

    ''' <summary>
    ''' 排紙トレイステータス情報リストを管理するクラス
    ''' 機種依存データ：部品依存
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList : Inherits Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' 排紙トレイステータスリスト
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
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                ' Out-of-range indexes throw ArgumentOutOfRangeException. The cast always holds
                ' because only COutputTray values can be stored through the typed members.
                Return DirectCast(List(index), COutputTray)
            End Get
            Set(ByVal value As COutputTray)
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
        Public Function Add(ByVal value As COutputTray) As Integer
            ' Returns the index given to the new entry, equal to the previous Count; the first Add
            ' returns 0.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定インデクスの取得
        ''' </summary>
        ''' <param name="value">設定内容</param>
        ''' <returns>指定した設定内容の格納されているインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            ' Uses object equality from the underlying list rather than COutputTray.Equals,
            ' returning -1 when nothing matches.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リストへのインスタンス挿入
        ''' </summary>
        ''' <param name="index">設定インデックス</param>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            ' Index must lie between 0 and Count inclusive; later entries shift up by one.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストからの情報削除
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As COutputTray)
            ' Throws ArgumentException when the entry is absent, because CollectionBase checks for
            ' it first.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 設定情報の検索
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns>True 含まれている， False 含まれていない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As COutputTray) As Boolean
            ' Looks up the entry with the same object equality as IndexOf.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTrayStatusList
            Dim mySelf As New COutputTrayStatusList
            ' Count - 1 is -1 for an empty list, so the loop is skipped and an empty list is
            ' returned.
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
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch, such as 1 against 0, returns False before any entry is examined.
            ' Two empty lists compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For Counter As Integer = 0 To Me.Count - 1
                ' Compares by position, so reordering the same trays makes the lists unequal.
                If objInfo.Item(Counter).Equals(Me.Item(Counter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

End Namespace
