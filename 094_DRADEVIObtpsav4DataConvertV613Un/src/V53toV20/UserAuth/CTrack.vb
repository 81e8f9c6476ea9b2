Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.UserAuth
''' <summary>
''' Each member chains the existing converters in a fixed order (v53 to v30, v30 to v23, v23 to
''' v20). Mapping changes belong in those step classes, not here.
''' </summary>
Public Class CTrack

    '************ Function Summary ************
    '
    'Name: CreateCollection
    '
    'Description: chuyển đổi  CTrackInfoCollection từ v53 sang v20
    '
    'Input: CTrackInfoCollection v53
    '
    'Output: CTrackInfoCollection v20
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function CreateCollection(sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
        ' Each step converts the whole collection before the next one starts, so a three-step
        ' chain holds three full copies of the list at once.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
            UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    '************ Function Summary ************
    '
    'Name: MoveCollection
    '
    'Description: chuyển đổi  CTrackInfoCollection từ v53 sang v20
    '
    'Input: CTrackInfoCollection v53
    '
    'Output: Integer
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function MoveCollection(sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection,
                                          ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        ' The first two steps only create intermediate collections. Only the v23-to-v20
        ' MoveCollection writes into destList starting at intStartIndex, and its integer is what
        ' gets returned. destList is never touched by the v53 or v30 data directly.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
        UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)),
                                                    destList, intStartIndex)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CTrackInfo từ v53 sang v20
    '
    'Input: CTrackInfo v53
    '
    'Output: CTrackInfo v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CTrackInfo, dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo

        ' dest is ByVal here, so if the chain replaces it the caller will not see the change; use
        ' the returned object. The two inner steps get Nothing as dest, so only the final step can
        ' write into the caller's object.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(
            UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
                UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    '************ Function Summary ************
    '
    'Name: ConvertTrackSetting
    '
    'Description: chuyển đổi CTrackSetting từ v53 sang v20
    '
    'Input: CTrackSetting v53
    '
    'Output: CTrackSetting v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertTrackSetting(source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef and is forwarded only to the final v23-to-v20 step. Whatever that step
        ' assigns is what the caller's variable holds afterwards.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
                 UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                      UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertTypeCounter
    '
    'Description: chuyển đổi CTypeCounter từ v53 sang v20
    '
    'Input: CTypeCounter v53
    '
    'Output: CTypeCounter v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertTypeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter is handled like the track setting: the inner steps get Nothing as dest,
        ' and only the final step touches the caller's dest.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(
                 UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
                     UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

    End Function

    '************ Function Summary ************
    '
    'Name: ConvertSizeCounter
    '
    'Description: chuyển đổi CSizeCounter từ v53 sang v20
    '
    'Input: CSizeCounter v53
    '
    'Output: CSizeCounter v20  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertSizeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter follows the same order; only the final step receives the caller's dest.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(
                 UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
                     UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

    End Function


End Class
End Namespace
