' Keeps CDevice objects in order over CollectionBase. It adds a Copy and a positional Equals that
' are built on CDevice's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports System.Collections.Generic
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV42
    <System.Xml.Serialization.XmlType(Namespace:="DataObject")> _
    Public Class CDeviceList
        Inherits CollectionBase

#Region "プロパティ"
        ''' <summary>
        ''' Casts the stored object back to CDevice. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CDevice
            Get
                Item = CType(Me.List(index), CDevice)
            End Get
            Set(ByVal value As CDevice)
                Me.List(index) = value
            End Set
        End Property
#End Region

#Region "メソッド"
        Public Function Add(ByVal value As CDevice) As Integer
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CDevice) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDevice)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDevice) As Boolean
            Contains = Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Each device goes through CDevice.Copy, so the new list holds fresh CDevice instances in
        ''' the same order.
        ''' </summary>
        Public Function Copy() As CDeviceList
            Dim objInfo As CDeviceList
            objInfo = New CDeviceList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next

            Copy = objInfo
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False. Otherwise devices are compared by position, so
        ''' the same devices in another order are unequal. Each comparison calls Equals on objInfo's
        ''' device, which throws if that device is Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDeviceList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If (objInfo.Count <> Me.Count) Then
                    Return False
                End If
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Not objInfo(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
