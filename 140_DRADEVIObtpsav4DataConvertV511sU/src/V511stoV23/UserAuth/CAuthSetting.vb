' Converts user authentication settings and Active Directory domain info from V511s to V23 by
' passing each object through its V30 form. CDataConvertV511s builds the V30 object and
' CDataV23toV30 turns it into V23, and no field is touched here.
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDataV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV23.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As CDataContextV511s.Device.UserAuth.CAuthSetting _
                                            , ByRef dest As CDataContextV23.Device.UserAuth.CAuthSetting) As CDataContextV23.Device.UserAuth.CAuthSetting
            ' The first hop always gets Nothing as its destination. dest is forwarded to the
            ' second hop as received, with no Nothing check, unlike the weekly timer converters.
            Dim V30_Source As CDataContextV30.Device.UserAuth.CAuthSetting = CDataConvertV511s.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.CAuthSetting = CDataV23toV30.UserAuth.CAuthSetting.ConvertItem(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertList(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As CDataContextV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes no destination, and the result is the second hop's return value.
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CDataConvertV511s.UserAuth.CAuthSetting.ConvertList(source)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CDataV23toV30.UserAuth.CAuthSetting.ConvertList(V30_Source)
            Return V23_Dest
        End Function

    End Class

End Namespace
