' Converts user-authentication settings and Active Directory domain info from v2 to v34. Each
' value passes through the v20-to-v23, v23-to-v30 and v30-to-v34 CAuthSetting converters in turn,
' each fed the previous step's output. The first two steps receive Nothing as destination, so only
' the final step sees the caller's dest, and its return value is passed back.
Namespace V20toV34.UserAuth
    Public Class CAuthSetting

#Region "Concrete Function"

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' Despite its name, this method converts one domain-info object rather than a collection.
        ''' It follows the same three steps as ConvertItem, including keeping the caller's dest for
        ''' the final step only.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(objV30, dest)
        End Function
#End Region

    End Class
End Namespace
