' Wraps one CUsbList. Copy gives the new box its own duplicate of the list through CUsbList.Copy,
' and Equals defers entirely to CUsbList.Equals, so this instance and objInfo must both hold a
' list.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CBox
        Dim myUsbList As CUsbList = New CUsbList
        Public Property UsbList() As CUsbList
            Get
                Return Me.myUsbList
            End Get
            Set(ByVal Value As CUsbList)
                Me.myUsbList = Value
            End Set
        End Property
        Public Function Copy() As CBox
            Dim ret As New CBox
            With ret
                .UsbList = Me.UsbList.Copy()
            End With
            Return (ret)
        End Function
        Public Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                If Not Me.UsbList.Equals(.UsbList) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
