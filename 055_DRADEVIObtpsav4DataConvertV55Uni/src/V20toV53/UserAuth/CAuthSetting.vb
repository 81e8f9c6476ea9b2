' Converts v2 authentication settings and Active Directory domain info to V53 form by passing each
' object through three existing converters in a fixed order: V20 to V23, then V23 to V30, then V30
' to V53. Only the last stage receives the caller's dest. The first two stages get Nothing, so
' their intermediate results exist only to feed the next stage.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CnvV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CnvV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports CnvV55 = DRADEVIO.bt.psa.v4.DataConvertV55

Namespace V20toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrome goes only to the V30-to-V53 stage, and the value returned is whatever that
        ''' stage returns.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CAuthSetting _
                                           , ByRef dest As V53.Device.UserAuth.CAuthSetting _
                                           , ByVal IsMonochrome As Boolean _
                                           ) As V53.Device.UserAuth.CAuthSetting

            ' The stage order is fixed because each converter accepts only the type produced by
            ' the one before it.
            Dim objSourceV23 As V23.Device.UserAuth.CAuthSetting = CnvV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.CAuthSetting = CnvV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(objSourceV30, dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' Uses the same three-stage chain as ConvertItem, applied to a single domain-info object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef dest As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As V53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CnvV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = CnvV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(objSourceV30, dest)

        End Function

    End Class

End Namespace
