' Holds one ObjectID mask entry: a device name and its detail, the ObjectID, a Unity flag and a
' resource code.
Namespace FindDeviceWithSNMP.Parameter.ObjectIdMask.Data.Info
#Region " Using "
#End Region

    Public Class CObjectIdMaskInfo

        Public DeviceName As String         'デバイス名　16進数8バイト目-A4MFCS
        Public DeviceNameDetail As String
        Public ObjectID As String
        Public IsUnity As Boolean
        Public ResourceCode As String

        ''' <summary>
        ''' Compares the five fields in order and returns False at the first difference. Passing
        ''' Nothing throws NullReferenceException when the With block reads .DeviceName.
        ''' </summary>
        Public Overloads Function Equals(ByVal objCEmailSendMode As CObjectIdMaskInfo) As Boolean
            With objCEmailSendMode
                If Me.DeviceName <> .DeviceName Then Return False
                If Me.DeviceNameDetail <> .DeviceNameDetail Then Return False
                If Me.ObjectID <> .ObjectID Then Return False
                If Me.IsUnity <> .IsUnity Then Return False
                If Me.ResourceCode <> .ResourceCode Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
