' Wraps a single CUsbList setting in a mutable holder that can be copied and compared. The
' constructor creates the CUsbList so that Copy and Equals work on a fresh instance, because both
' read UsbList without a Nothing check. Both methods hand the actual work to CUsbList.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CBox

#Region "Parameter"

        Private myUsbList As CUsbList

#End Region

        Public Sub New()
            MyBase.New()

            myUsbList = New CUsbList
        End Sub

        Public Function Copy() As CBox
            Dim objInfo As New CBox

            With objInfo
                ' The copy receives whatever CUsbList.Copy returns instead of this instance's list
                ' reference.
                .UsbList = Me.UsbList.Copy()
            End With

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and the result is whatever CUsbList.Equals reports
                ' for the two lists.
                If Me.UsbList.Equals(.UsbList) = False Then Return False
            End With

            Return True

        End Function

        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As CUsbList)
                myUsbList = value
            End Set
        End Property

    End Class

End Namespace
