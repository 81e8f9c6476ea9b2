' Converts v2.0 account-track data to v3.4 through three chained stage converters (v2.0 to v2.3,
' v2.3 to v3.0, v3.0 to v3.4). It covers track-info collections and items, the track setting, and
' the type and size counters. Collections are first rebuilt to v3.0 with the stages'
' CreateCollection. Only the last step differs between creating a new v3.4 collection and moving
' into an existing one. Intermediate stages are given Nothing as destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject


Namespace V20toV34.UserAuth
Public Class CTrack

#Region "アカウント情報"
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(objDataTmp)
    End Function
    ''' <summary>
    ''' Builds the v3.0 collection the same way CreateCollection does, then lets the v3.0-to-v3.4
    ''' stage place its items into destList from intStartIndex onward; the Integer returned is
    ''' whatever that stage reports.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                     DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(objDataTmp, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal here, unlike the other converters in this file, so the final stage may fill
    ''' the object but cannot reassign the caller's variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
        Dim objDataTmp As DataObjectV30.Device.UserAuth.CTrackInfo
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                 DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(objDataTmp, dest)
    End Function

#End Region

#Region "アカウントトラック情報"
    ''' <summary>
    ''' The track-setting parameter follows the standard chain, with the caller's dest reaching only
    ''' the v3.0-to-v3.4 stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objDataTmp, dest)
    End Function

    ''' <summary>
    ''' Per-track type counters use the same three-stage pipeline; the stages' ConvertTypeCounter
    ''' methods are called, not CUser's.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objDataTmp, dest)

    End Function

    ''' <summary>
    ''' Per-track size counters go through the same pipeline, returning the last stage's result.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objDataTmp, dest)
    End Function

#End Region

End Class
End Namespace
