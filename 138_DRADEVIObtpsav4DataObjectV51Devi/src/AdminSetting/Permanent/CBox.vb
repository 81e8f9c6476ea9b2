' Wraps a single USB list so it can be copied and compared as one unit: Copy uses the list's own
' Copy, and Equals uses the list's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CBox

        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal Value As CUsbList)
                myUsbList = Value
            End Set
        End Property
        Private myUsbList As New CUsbList

        Public Sub New()
        End Sub

        Public Function Copy() As CBox
            Dim newObj As New CBox
            With newObj
                .UsbList = Me.UsbList.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Because this is an overload, callers typed as Object get
        ''' Object.Equals instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                If Not Me.UsbList.Equals(.UsbList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
