' A typed list of CTrackInfo built on CollectionBase. The typed members pass straight to the inner
' List, while Copy, Equals and the lookups walk the items by index. Copy calls CTrackInfo.Copy on
' each element, so Clone returns a list of new entries in the same order. The status checks ask
' each element's EditFlag predicates, and the ICopyPastable members report a fixed version key and
' the raw item count.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization

Namespace UserAuth
    ''' <summary>
    ''' DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection
    ''' </summary>
    ''' <remarks>
    ''' CollectionBaseを継承していることに注意してください。
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable, ICloneable, ISerializable

        Public Sub New()
            MyBase.New()
        End Sub


        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                ' index must be in 0 to Count-1, otherwise the inner list throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List.Item(index) = Value
            End Set
        End Property


        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the position the item was appended at, which is the Count before the call.
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' The inner list uses Equals(Object), which CTrackInfo does not override, so only the
            ' same instance is found and a Copy of an entry gives -1. Remove and Contains match
            ' the same way.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            ' If value is not of type CTrackInfo, this will return false.
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CTrackInfoCollection
            Dim obj As CTrackInfoCollection
            obj = New CTrackInfoCollection()
            ' Items are copied in index order, which keeps positions intact for the index-based
            ' Equals.
            For i As Integer = 0 To Count - 1
                obj.Add(Me(i).Copy())
            Next
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Null は一致しない
            If objInfo Is Nothing Then Return False

            ' 要素数の確認
            If objInfo.Count <> Count Then Return False

            ' 各要素の確認
            For i As Integer = 0 To Count - 1
                ' The comparison is by position, so the same entries in a different order are
                ' unequal. Each pair uses CTrackInfo.Equals, which ignores EditFlag.
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' TrackID で検索して1件を返す プロパティ
        ''' </summary>
        ''' <value>検索キー</value>
        ''' <returns>一致する CTrackInfo オブジェクト、一致しない値ならば null</returns>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' Returns the first entry whose ID converts to TrackID. For example, ID "007"
                ' matches 7, and non-numeric IDs such as "" are skipped.
                For i As Integer = 0 To Count - 1
                    If IsNumeric(Me(i).ID) AndAlso _
                        Convert.ToInt32(Me(i).ID) = TrackID Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' TrackName で検索して1件を返す プロパティ
        ''' </summary>
        ''' <value>検索キー</value>
        ''' <returns>一致する CTrackInfo オブジェクト、一致しない値ならば null</returns>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or "" returns Nothing without scanning. Otherwise the first entry whose
                ' Name matches ordinally, with case, is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
                For i As Integer = 0 To Count - 1
                    If TrackName.Equals(Me(i).Name) Then Return Me(i)
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' オブジェクトの中身の件数を返します
        ''' </summary>
        ''' <remarks>基本的に、Count と同じことが今返します。</remarks>
        Public Function GetEntryCount() As Integer
            ' Counts every entry whose EditFlag is anything but NotRegistered, the same test as
            ' CTrackInfo.IsExist. The result equals Count only when no item is NotRegistered, and
            ' Deleted entries are still counted.
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                If Me(i).IsEntry Or Me(i).IsError() Then cnt += 1
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' 1件でもエラーの情報を含むなら true を返す
        ''' </summary>
        ''' <returns>エラーの項目を1件でも含むなら true、そうでなければ false を返します</returns>
        ''' <remarks>大量に処理する場合、この処理は時間がかかるようになります。</remarks>
        Public Function IsError() As Boolean
            ' Stops at the first item in error. An empty collection returns False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 1件でも編集済み情報を含むなら true を返す
        ''' </summary>
        ''' <returns>編集済みの項目を1件でも含むなら true、そうでなければ false を返します</returns>
        ''' <remarks>大量に処理する場合、この処理は時間がかかるようになります。</remarks>
        Public Function IsEdited() As Boolean
            ' Stops at the first Modified, Appended or Deleted item. A list holding only
            ' Registered items returns False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' オブジェクトのバージョンを表すキー
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' The same fixed text as CDevice.Key.
            Return "DataObjectEmPPh10"
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only the type is recorded in info. No element values are added here.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Counts every item, including the NotRegistered ones that GetEntryCount skips.
            Return Me.Count
        End Function

    End Class
End Namespace
