' Typed list of CHardDisk built on CollectionBase, so every member forwards to the inner List and
' gets its null check and index bounds. Copy and Equals walk the items by index and delegate to
' CHardDisk.Copy and CHardDisk.Equals, which gives a deep copy and an order-sensitive comparison.
' CStorageInf holds one instance and calls both.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Storage")>
    Public Class CHardDiskList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 添字付きでの値の設定／取得
        ''' </summary>
        ''' <param name="index">添字</param>
        ''' <value>値</value>
        ''' <returns>値</returns>
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List.Item(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加するCHardDiskの値</param>
        Public Function Add(ByVal value As CHardDisk) As Integer
            ' Returns the position of the new item, e.g. 2 when the list already holds two disks;
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 取得(Indexof)
        ''' </summary>
        ''' <param name="value">取得するCHardDiskの値</param>
        ''' <returns>値が格納されているindex(位置)</returns>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            ' IndexOf, Contains and Remove match by reference through Object.Equals, not by the
            ' field-wise CHardDisk.Equals, so an equal but separate copy is not found.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">位置</param>
        ''' <param name="value">挿入するCHardDiskの値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除するCHardDiskの値</param>
        Public Sub Remove(ByVal value As CHardDisk)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック(Contains)
        ''' </summary>
        ''' <param name="value">チェックしたいListの値</param>
        ''' <returns>存在するときはTrue，存在しない場合はFalse</returns>
        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return List.Contains(value)
        End Function

#Region "DataExchange"
        ''' <summary>
        ''' 情報複製
        ''' </summary>
        ''' <returns>HDD情報クラス</returns>
        Public Function Copy() As CHardDiskList

            Dim objInfo As CHardDiskList = New CHardDiskList

            For count As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(count).Copy())
            Next

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean

            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' Items are compared position by position, so lists holding the same disks in a
                ' different order, such as [A,B] and [B,A], are unequal.
                If objInfo(cnt).Equals(Me.Item(cnt)) = False Then Return False
            Next
            Return True

        End Function
#End Region

    End Class

End Namespace
