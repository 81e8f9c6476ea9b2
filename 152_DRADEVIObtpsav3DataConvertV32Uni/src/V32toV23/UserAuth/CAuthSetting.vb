' Converts user authentication settings and Active Directory domain info from V32 to V23 by
' chaining two converters, V32 to V30 and then V30 to V23, instead of mapping fields directly. In
' ConvertItem only the second hop sees the caller's dest, since the first hop receives Nothing in
' place of a destination.
Imports PO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports UO = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports POR = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports UOR = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports CO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V32toV23.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As UO.CAuthSetting, ByRef dest As CO.CAuthSetting) As CO.CAuthSetting
            Dim wkV30 As PO.CAuthSetting
            Dim wkV23 As CO.CAuthSetting

            wkV30 = UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            wkV23 = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(wkV30, dest)

            Return wkV23
        End Function
        Public Shared Function ConvertList(ByVal source As UOR.CActiveDirectoryDomainInfo) As CO.Parameter.CActiveDirectoryDomainInfo
            Dim wkV30 As POR.CActiveDirectoryDomainInfo

            ' Domain info goes through the same V30 intermediate as the settings.
            wkV30 = UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(wkV30)
        End Function
    End Class
End Namespace
