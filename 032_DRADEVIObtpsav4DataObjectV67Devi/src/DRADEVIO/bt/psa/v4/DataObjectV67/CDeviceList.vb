' Keeps an ordered list of CDevice objects on CollectionBase, with a typed indexer and typed add,
' insert, lookup and removal over its inner list. Copy builds a new list from each element's own
' copy, and Equals compares two lists position by position using the CDevice content comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports System.Xml.Serialization
Imports System.Collections.Generic

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV67
    <XmlTypeAttribute(Namespace:="DataObject")> Public Class CDeviceList
        Inherits System.Collections.CollectionBase

        ' //------------------------------------------------------------------------------
        ' // コンストラクタ
        ' //

        Public Sub New()
            Return
        End Sub

        ' //------------------------------------------------------------------------------
        ' // プロパティ
        ' //

        Default Public Property Item(ByVal index As Integer) As CDevice
            Get
                ' Casts the stored object back to CDevice; an index outside 0 to Count minus 1
                ' throws from the inner list.
                Return CType(List(index), CDevice)
            End Get
            Set(ByVal Value As CDevice)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal Value As CDevice) As Integer
            Return List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As CDevice) As Integer
            ' IndexOf, Contains and Remove rely on Object.Equals, which the Equals(CDevice)
            ' overload of CDevice does not override, so they find only the same instance and not a
            ' copy with equal content.
            Return List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal Value As CDevice)
            List.Insert(index, Value)
        End Sub

        Public Sub Remove(ByVal Value As CDevice)
            List.Remove(Value)
        End Sub

        Public Function Contains(ByVal Value As CDevice) As Boolean
            Return List.Contains(Value)
        End Function

        ' //------------------------------------------------------------------------------
        ' // コピー
        ' //

        Public Function Copy() As CDeviceList
            Dim objList As CDeviceList = New CDeviceList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is duplicated with CDevice.Copy, so the new list shares no device
                ' objects with this one.
                objList.Add(Me(i).Copy)
            Next i
            Return objList
        End Function

        ' //------------------------------------------------------------------------------
        ' // 内容比較
        ' //

        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            ' Nothing is unequal, and a count mismatch returns False before any element is
            ' compared.
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Elements must match at the same index, so the same devices in a different order
                ' are unequal.
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next i
            Return True
        End Function

    End Class

End Namespace
