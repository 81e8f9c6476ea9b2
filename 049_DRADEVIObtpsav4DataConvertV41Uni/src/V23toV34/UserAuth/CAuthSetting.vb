' Converts V23 user-authentication settings to V34 in two stages. The V23-to-V30 converter runs
' first, and its V30 result goes to the V30-to-V34 converter, whose result is returned. A change
' to how a field is carried over belongs in one of those stages, not here. Nothing is stored
' between calls.
Namespace V23toV34.UserAuth

Public Class CAuthSetting

#Region " ConvertItem "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
        ' This is passed as Nothing, so the first stage gets no existing V30 object to fill. The
        ' data moves on through that stage's return value, not through this variable.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30Dest)
        ' The caller's dest reaches only the second stage, and it is passed ByRef, so anything
        ' that stage assigns to it is seen by the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(objV30Data, dest)
    End Function
#End Region

#Region " ConvertList "
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain list takes the same two-stage path as ConvertItem. It starts from an empty
        ' V30 destination, and the V30 return value is what is handed on.
        Dim objV30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim objV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, objV30Dest)
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(objV30Data, dest)
    End Function
#End Region

End Class


End Namespace
