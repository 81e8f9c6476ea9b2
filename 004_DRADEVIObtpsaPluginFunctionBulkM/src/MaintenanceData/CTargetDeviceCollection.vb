' Typed CollectionBase list whose elements are themselves CDeviceManagementInfoCollection lists,
' giving a list of device lists; its members forward to the inner list and cast on read.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MaintenanceData
    Public Class CTargetDeviceCollection
        Inherits CollectionBase
        Public Default Property Item(ByVal Index As Integer) As CDeviceManagementInfoCollection
            Get
                ' Reading an index outside 0 to Count - 1 throws ArgumentOutOfRangeException from
                ' the inner list.
                Return CType(MyBase.List(Index), CDeviceManagementInfoCollection)
            End Get

            Set(ByVal value As CDeviceManagementInfoCollection)
                MyBase.List(Index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CDeviceManagementInfoCollection) As Integer
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CDeviceManagementInfoCollection) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CDeviceManagementInfoCollection)
            MyBase.List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CDeviceManagementInfoCollection)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDeviceManagementInfoCollection) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new outer list by calling Copy on each inner device list, so adding or removing
        ''' inner lists on the result leaves this list untouched. An element that is Nothing makes
        ''' the DeviceList.Copy call throw.
        ''' </summary>
        Public Function Copy() As CTargetDeviceCollection
            Dim c As New CTargetDeviceCollection

            Dim DeviceList As CDeviceManagementInfoCollection
            For Each DeviceList In Me.List
                c.Add(DeviceList.Copy)
            Next

            Return c
        End Function
    End Class
End Namespace
