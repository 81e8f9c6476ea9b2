Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V70toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Convert CAuthSetting item
    ''' </summary>
    ''' <param name="source">The v7.0 CAuthSetting instance</param>
    ''' <param name="dest">The v2.0 CAuthSetting instance</param>
    ''' <param name="IsNeedTrack">is Need Track</param>
    ''' <returns>The v2.0 CAuthSetting instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DataObject.Device.UserAuth.CAuthSetting, _
                                ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting
        ' IsNeedTrack is applied only in the V7.0 to V3.0 hop, so the later hops cannot change
        ' that choice. dest reaches only the V2.0 hop.
        Return V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), _
                 dest)
    End Function

    ''' <summary>
    ''' Convert ActiveDirectoryDomainInfo List
    ''' </summary>
    ''' <param name="source">source list</param>
    ''' <returns>source list</returns>
    ''' <remarks></remarks>
    Shared Function ConvertList(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts a single domain entry despite the name, through the same three hops innermost
        ' first.
        Return V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV70.UnityToUnity.V70toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function

End Class
End Namespace
