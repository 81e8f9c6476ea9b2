' Keeps an ordered list of CHardDisk entries on CollectionBase, with typed add, insert, remove,
' search and indexed access. Copy duplicates each disk through CHardDisk.Copy, and Equals requires
' the same count and equal disks at each position. CollectionBase validation refuses Nothing for
' add, insert, indexed set and remove, so the list never contains a Nothing entry.
Namespace AdminInfo.Storage

    ''' <summary>
    ''' HardDisk情報を管理するリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList : Inherits Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' HardDiskリスト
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
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                ' The cast always holds, since only CHardDisk values can be stored; an index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return DirectCast(List(index), CHardDisk)
            End Get
            Set(ByVal value As CHardDisk)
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
        Public Function Add(ByVal value As CHardDisk) As Integer
            ' Returns the new entry's index, which is the previous Count; the first disk added
            ' gets 0.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定インデクスの取得
        ''' </summary>
        ''' <param name="value">設定内容</param>
        ''' <returns>指定した設定内容の格納されているインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            ' Matches with the list's object equality rather than CHardDisk.Equals, giving -1 when
            ' nothing matches.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' リストへのインスタンス挿入
        ''' </summary>
        ''' <param name="index">設定インデックス</param>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            ' Index may be 0 through Count; disks at and after it move one place up.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' リストからの情報削除
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal value As CHardDisk)
            ' CollectionBase throws ArgumentException if the disk is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 設定情報の検索
        ''' </summary>
        ''' <param name="value">設定情報</param>
        ''' <returns>True 含まれている， False 含まれていない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Contains(ByVal value As CHardDisk) As Boolean
            ' Uses the same object equality as IndexOf.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHardDiskList
            Dim mySelf As New CHardDiskList
            ' With no entries the loop is skipped and an empty list is returned; otherwise every
            ' disk is copied, so the lists share no objects.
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
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A difference in count, such as 2 against 1, returns False before any disk is
            ' compared. Two empty lists compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For Counter As Integer = 0 To Me.Count - 1
                ' Position by position, so two lists holding the same disks in a different order
                ' are unequal.
                If objInfo.Item(Counter).Equals(Me.Item(Counter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

End Namespace
