Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Storage box settings. The USB list is its only value, so Copy and Equals cover just that.
    ''' </summary>
    Public Class CBox

#Region " Properties "

        Private myUsbList As New CUsbList

        Public Property UsbList() As CUsbList
            Get
                Return myUsbList
            End Get
            Set(ByVal value As CUsbList)
                myUsbList = value
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' copy itself
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>copy itself</remarks>
        Public Function Copy() As CBox

            Dim objInfo As New CBox

            ' UsbList goes through its own Copy rather than sharing the reference.
            objInfo.UsbList = Me.UsbList.Copy

            Return objInfo

        End Function

        ''' <summary>
        ''' judge whether calling instance has same values as passed instance
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True  : have same values
        ''' False : have different value</returns>
        ''' <remarks>judge equality of values</remarks>
        Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean

            ' objInfo and this UsbList must not be Nothing, or this throws.
            With objInfo

                If Me.UsbList.Equals(.UsbList) = False Then
                    Return False
                End If

            End With


            Return True

        End Function

#End Region

    End Class


End Namespace
