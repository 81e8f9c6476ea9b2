' Wraps a single nested Parameter.CUsbList, with Copy passing it through the list's own Copy and
' Equals deferring to the list's Equals; both expect UsbList and the argument to be non-Nothing.
Namespace AdminSetting.Permanent

    Public Class CBox

#Region "Field"

        ''' <summary>Usb List</summary>
        Private myUsbList As New Parameter.CUsbList
#End Region

#Region "Property"

        ''' <summary>Usb List</summary>
        Public Property UsbList() As Parameter.CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As Parameter.CUsbList)
                myUsbList = value
            End Set
        End Property

#End Region

        Public Sub New()

        End Sub

        Public Function Copy() As CBox

            Dim objInfo As New CBox

            With objInfo
                ' The new CBox gets its list from UsbList.Copy rather than the same reference.
                .UsbList = UsbList.Copy
            End With

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CBox) As Boolean

            With objInfo
                If UsbList.Equals(.UsbList) = False Then Return False
            End With

            Return True

        End Function

    End Class

End Namespace
