' Wraps a single CUsbList that allows or restricts access to removable memory, with Copy and
' Equals handing all the work to that list's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CBox

#Region "Members"
    Private myUsbList As CUsbList
#End Region

#Region "Properties"

    ''' <summary>
    ''' Allow/Restrict the access to Removable Memory
    ''' </summary>
    ''' <value>CUsbList</value>
    Public Property UsbList() As CUsbList
        Get
            Return myUsbList
        End Get
        Set(ByVal Value As CUsbList)
            myUsbList = Value
        End Set
    End Property

#End Region

#Region "Constractor"
    Public Sub New()
        ' Created here because Copy and Equals call into UsbList without a null check; assigning
        ' Nothing through the setter makes them throw.
        myUsbList = New CUsbList()
    End Sub

    Public Function Copy() As CBox
        Dim ret As CBox = New CBox()
        ret.UsbList = UsbList.Copy()
        Return ret
    End Function

    Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
        With objInfo
            If Not UsbList.Equals(.UsbList) Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
