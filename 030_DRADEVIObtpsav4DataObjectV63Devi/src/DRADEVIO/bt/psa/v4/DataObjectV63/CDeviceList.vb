' Typed list of CDevice records built on CollectionBase, so every add, insert, set and remove goes
' through CollectionBase's inner List. The typed members cast to and from CDevice. Copy and Equals
' walk the items by index and call CDevice.Copy and CDevice.Equals on each, which gives a deep
' copy and an ordered, element-by-element comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV63
    ''' <summary>
    ''' Serialized as an XML type in the same "DataObject" namespace as CDevice.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデクサ(デフォルトプロパティ)
        ''' </summary>
        ''' <param name="index"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' An index outside 0 to Count-1 throws from the inner list.
                Return CType(Me.List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 項目追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CDevice) As Integer
            ' Returns the zero-based position of the new item, which is the Count before the add.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 項目位置検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CDevice) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals, which CDevice does not
            ' override. So they find only the same instance, and a Copy of a listed device is not
            ' found.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 項目挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 項目削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在関数
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CDevice) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDeviceList
            Dim objectCopy As CDeviceList = New CDeviceList
            ' Each element is duplicated with CDevice.Copy, so the new list shares no device
            ' objects with this one.
            For ix As Integer = 0 To MyBase.Count - 1
                objectCopy.Add(Me.Item(ix).Copy)
            Next
            Return objectCopy
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal without examining any items.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For ix As Integer = 0 To MyBase.Count - 1
                ' Items are compared pairwise by position using CDevice.Equals, so the same
                ' devices in a different order make the lists unequal.
                If objInfo(ix).Equals(Me.Item(ix)) Then
                Else
                    Return False
                End If
            Next

            Return True
        End Function

    End Class


End Namespace
