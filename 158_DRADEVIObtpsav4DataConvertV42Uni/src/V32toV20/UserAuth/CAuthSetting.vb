' Converts V3.2 user-authentication settings and Active Directory domain info down to V2.0 by
' chaining three converters. The V3.2-to-V3.0 and V3.0-to-V2.3 steps come from DataConvertV42, and
' the V2.3-to-V2.0 step comes from DataConvertV23. Each function only composes these calls, so all
' field mapping lives in the step converters.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth


Namespace V32toV20.UserAuth

''' <summary>
''' V3.2->V2.0
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        ' Runs innermost first. Both intermediate steps get Nothing as their destination, so only
        ' the final V2.3-to-V2.0 step sees the caller's dest, and the intermediate objects are
        ' never returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
                                                                DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                                                                DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Uses the same three-stage order as ConvertItem but takes no destination, so the final
        ' step's result is returned as is.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)))

    End Function

End Class

End Namespace
