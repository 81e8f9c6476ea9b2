Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Stops at 3.0: chains 2.0→2.3 and then the 2.3→3.0 converter from the v4 DataConvertV70
    ''' namespace, not the v3 one that the 2.0→5.0 path uses.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert CAuthSetting V20 to CAuthSetting V30
        ''' </summary>
        ''' <param name="source">CAuthSetting of V20</param>
        ''' <param name="dest">CAuthSetting of V30</param>
        ''' <returns>CAuthSetting of V30</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                               ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                                ) As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' 2.0→2.3 runs first with no destination. Its result and the caller's dest go to the
            ' 2.3→3.0 step.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert list CActiveDirectoryDomain V20 to CActiveDirectoryDomain V30
        ''' </summary>
        ''' <param name="source">Object CActiveDirectoryDomain of V20</param>
        ''' <param name="dest">Object CActiveDirectoryDomain of V30</param>
        ''' <returns>Object CActiveDirectoryDomain of V30</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                    ) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Same two-step order for the domain info. dest is passed ByRef so the last step can
            ' set the caller's variable.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                                 v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function

    End Class
End Namespace
