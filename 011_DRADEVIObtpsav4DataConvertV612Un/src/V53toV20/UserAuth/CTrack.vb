' Converts V53 tracking data to V20 form: track-info collections, single track entries, track
' settings, and type and size counters. Every method works the same way. The V53 object goes to
' the V53-to-V30 converter, its result goes to the V30-to-V23 converter, and that result goes to
' the V23-to-V20 converter, whose return value is handed back. Only the last hop receives the
' caller's destination, and the earlier hops are given Nothing or build new objects. So the caller
' sees only the V20 result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V53toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Khoi tao CTrackInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
            ' Both intermediate collections are built fresh by CreateCollection. The returned V20
            ' collection comes from the final CreateCollection call.
            Dim list23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(list23)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu CTrackInfoCollection nay sang CTrackInfoCollection khac
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The V53 source is converted in full through V30 and V23 with CreateCollection, not
            ' MoveCollection. intStartIndex is applied only in the final V23-to-V20 move, whose
            ' Integer result is returned as is.
            Dim list23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(list23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu 1 Track nay sang 1 Track khac
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
            ' Unlike the other conversions in this class, dest is passed ByVal here. If the final
            ' step replaces it, the caller's variable keeps its old reference, so read the result
            ' from the return value.
            Dim dest23 As DataObjectV23.Device.UserAuth.CTrackInfo = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dest23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu track setting nay sang trang thai track seting khac
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' The local s only renames source. The V30 and V23 steps each get Nothing as their
            ' destination, and the caller's ByRef dest is handed only to the V23-to-V20 step.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(s, Nothing)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu source sang dest, so phan tu tuong ung voi so phan tu cua source
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Follows the same chain as ConvertTrackSetting, using CTrack's counter converters at
            ' each hop. Those converters decide how many entries the result holds.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(s, Nothing)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23, dest)
        End Function

        ''' <summary>
        ''' chuyen du lieu tu source sang dest, so phan tu tuong ung voi so phan tu cua source
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Works the same as ConvertTypeCounter, but for size counters. CUser has an identical
            ' pair that goes through CUser's converters instead.
            Dim s As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV612.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(s, Nothing)
            Dim v23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23, dest)
        End Function
    End Class
End Namespace
