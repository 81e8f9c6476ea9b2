Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

' 20141208 Modify -->
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
' 20141208 Modify <--

Namespace V20toV30.UserAuth
''' <summary>
''' Class Convertion V20 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/13</para>
''' </remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CAuthSetting - object source</param>
    ''' <param name="dest">ref CAuthSetting - Object to fill</param>
    ''' <returns>CAuthSetting</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
                                       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        ' Two hops, V20 to V23 and then V23 to V30. Nothing is passed as the V23 destination, so
        ' the intermediate object is whatever the V23 layer returns. The caller's dest is passed
        ' ByRef only to the final step and may be filled or replaced there.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CAuthSetting.ConvertItem(iSource, dest)

    End Function

    ''' <summary>
    ''' Convert List of object V20 to V30
    ''' </summary>
    ''' <param name="source">CActiveDirectoryDomainInfo</param>
    ''' <param name="dest">ref CActiveDirectoryDomainInfo - Object to fill</param>
    ''' <returns>CActiveDirectoryDomainInfo</returns>
    ''' <remarks>
    ''' <para>Create 2013/03/13</para>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info goes through the same two hops. The V23 call gets Nothing as its
        ' destination, while the caller's dest is passed on to the V23-to-V30 ConvertList. Both
        ' hops must keep the same order, since the V30 step takes only V23 types.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        '--> Convert V23 a V30
        Return V23toV30.UserAuth.CAuthSetting.ConvertList(iSource, dest)

    End Function

End Class
End Namespace
