' Converts V23 user-authentication settings and Active Directory domain information to V345. Each
' method runs the V23toV30 converter, then passes its V30 result to the V30toV345 converter and
' returns that. No state is shared between the methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345
Namespace V23toV345.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' objV30 is Nothing on entry, so the intermediate V30 setting comes from this call's
            ' return value.
            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertItem(objSource, objV30)
            ' dest is ByRef, so an object the V345 step assigns to it also updates the caller's
            ' variable.
            objDest = V30toV345.UserAuth.CAuthSetting.ConvertItem(objV30, dest)

            Return (objDest)
        End Function

        ''' <summary>
        ''' Despite the name, this converts a single domain-info object passed with a ByRef
        ''' destination, through the same two steps as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' The domain info reaches V30 first, and only that intermediate is given to the V345
            ' converter below, together with the caller's dest.
            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertList(objSource, objV30)
            objDest = V30toV345.UserAuth.CAuthSetting.ConvertList(objV30, dest)

            Return (objDest)
        End Function
    End Class
End Namespace
