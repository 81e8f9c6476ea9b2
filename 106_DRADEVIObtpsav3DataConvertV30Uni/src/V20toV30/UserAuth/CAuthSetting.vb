Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' EXECUTE: Copy data from V20 to V30
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' Convert data from CAuthSetting V2.0 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V3</param>
        Public Shared Function ConvertItem( _
                                     ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
                                     As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' The V20 data is first raised to V23. Nothing is passed as the destination, so this
            ' intermediate result lives only in temp and never reaches the caller.
            Dim temp As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' Only this last step, V23 to V30, receives the caller's dest. The order is fixed
            ' because the V30 converter takes a V23 object, not a V20 one.
            Return UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from CActiveDirectoryDomainInfo V20 to V30
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V3</param>
        Public Shared Function ConvertList( _
                                    ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This uses the same two-step chain for one Active Directory domain entry: V20 to V23
            ' into a temporary, then V23 to V30 into dest.
            Dim temp As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(temp, dest)
        End Function

    End Class
End Namespace
