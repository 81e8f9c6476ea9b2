' A strongly typed list of CDevice built on CollectionBase. It adds a deep Copy and an Equals that
' compares position by position.
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV40
<XmlType(Namespace:="DataObject")> _
Public Class CDeviceList
    Inherits CollectionBase

#Region "プロパティ"
    Public Default Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(List(index), CDevice)
        End Get
        Set(ByVal Value As CDevice)
            List(index) = Value
        End Set
    End Property
#End Region

#Region "公開メソッド"
    Public Function Add(ByVal value As CDevice) As Integer
        Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf, Contains and Remove go through the inner list, which uses Object.Equals; CDevice
    ''' only overloads Equals for its own type, so these match the same instance and not an equal
    ''' copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CDevice) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CDevice)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CDevice) As Boolean
        Return List.Contains(value)
    End Function
    Public Function Copy() As CDeviceList
        Dim myNewClass As New CDeviceList
        'すべてのアイテムをイテレートし、クラスコピーをつくる
        Dim i As Integer  'カウンタ
        ' Each element's Copy is called, so a Nothing item throws NullReferenceException.
        For i = 0 To Count - 1
            myNewClass.Add(Me.Item(i).Copy())
        Next i
        Return myNewClass
    End Function
    Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        ' Order matters: two lists holding equal devices in different positions compare unequal.
        If objInfo.Count <> Count Then
            Return False
        End If
        Dim idx As Integer
        For idx = 0 To Count - 1
            If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                Return False
            End If
        Next idx
        Return True
    End Function
#End Region

End Class
End Namespace
