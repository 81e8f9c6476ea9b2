' Wraps a CUsbList as a permanent admin setting; Copy takes the list from its own Copy, and Equals
' returns only what the list's Equals returns.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    Public Class CBox

        Private myUsbList As New CUsbList

        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As CUsbList)
                myUsbList = value
            End Set
        End Property

        Public Function Copy() As CBox
            Dim rst As New CBox
            rst.UsbList = Me.UsbList.Copy()
            Return rst
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since the With block reads its UsbList.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                If Not Me.UsbList.Equals(.UsbList) Then Return False
                Return True
            End With
        End Function


    End Class
End Namespace
