' Typed CollectionBase list of CRam entries; each member casts or forwards to the inner List,
' which supplies the null check on add and the bounds checks on indexes. Copy rebuilds the list
' with CRam.Copy of each item. Equals matches counts and then compares items pairwise by index, so
' order matters. CStorage owns one instance and delegates its own Copy and Equals here.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Storage")>
    Public Class CRamList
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
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' The cast succeeds because every insertion path takes a CRam; a bad index raises
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加するCRamの値</param>
        Public Function Add(ByVal value As CRam) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 取得(Indexof)
        ''' </summary>
        ''' <param name="value">取得するCRamの値</param>
        ''' <returns>値が格納されているindex(位置)</returns>
        Public Function IndexOf(ByVal value As CRam) As Integer
            ' Searching uses Object.Equals, that is reference identity, so a separate CRam with
            ' identical fields yields -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">位置</param>
        ''' <param name="value">挿入するCRamの値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value">削除するCRamの値</param>
        Public Sub Remove(ByVal value As CRam)
            ' CollectionBase raises ArgumentException if the item is absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック(Contains)
        ''' </summary>
        ''' <param name="value">チェックしたいListの値</param>
        ''' <returns>存在するときはTrue，存在しない場合はFalse</returns>
        Public Function Contains(ByVal value As CRam) As Boolean
            Return List.Contains(value)
        End Function

#Region "DataExchange"
        ''' <summary>
        ''' 情報複製
        ''' </summary>
        ''' <returns>RAM情報クラス</returns>
        Public Function Copy() As CRamList

            Dim objInfo As CRamList = New CRamList

            For count As Integer = 0 To Me.Count - 1
                ' Each item is copied, so changing an item of the copy leaves the source
                ' untouched.
                objInfo.Add(Me.Item(count).Copy())
            Next

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            If objInfo Is Nothing = True Then Return False
            ' A count mismatch, e.g. 2 against 3 entries, decides the result before any item is
            ' compared.
            If objInfo.Count <> Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                If objInfo(cnt).Equals(Me.Item(cnt)) = False Then Return False
            Next
            Return True

        End Function
#End Region

    End Class

End Namespace
