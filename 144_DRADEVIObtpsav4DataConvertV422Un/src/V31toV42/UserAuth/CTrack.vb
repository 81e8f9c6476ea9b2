' Forwards conversions of track data from the v3.1 objects aliased PrintStar to the v4.2 objects
' aliased PS42. Each Shared method passes its arguments to the same-named method of CTrack in the
' ConvV42 namespace and returns that result unchanged. This covers the track list, a single track
' entry, the track setting and the type and size counters. No fields are kept, so the methods can
' be called in any order.
Option Explicit On
Option Strict On

Imports PrintStar = DRADEVIO.bt.psa.v3.DataObjectV31
Imports PS42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports ConvV42 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.UserAuth


Namespace V31toV42.UserAuth
    Public Class CTrack

#Region "Track一覧"
        ''' <summary>
        ''' Builds and returns a new PS42 collection from the source list alone, so the caller
        ''' supplies no destination.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As PrintStar.Device.UserAuth.CTrackInfoCollection) As _
                                                                                PS42.Device.UserAuth.CTrackInfoCollection
            Dim destList As PS42.Device.UserAuth.CTrackInfoCollection
            destList = ConvV42.CTrack.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection the delegate assigns reaches the caller's variable.
        ''' intStartIndex is handed over by value, and the Integer the delegate returns is passed
        ''' back as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As PrintStar.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As _
                                              PS42.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer
            intIndex = ConvV42.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return intIndex
        End Function
#End Region

#Region "Track情報"
        ''' <summary>
        ''' Unlike the other converters in this class, dest is ByVal here. The delegate may change
        ''' the object's members, but a new object it creates reaches the caller only through the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PrintStar.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As PS42.Device.UserAuth.CTrackInfo) As _
                                        PS42.Device.UserAuth.CTrackInfo
            Return ConvV42.CTrack.ConvertItem(source, dest)
        End Function

#End Region

#Region "Track"
        Public Shared Function ConvertTrackSetting(ByVal source As PrintStar.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CTrackSetting) As _
                                                PS42.Device.UserAuth.Parameter.CTrackSetting
            Return ConvV42.CTrack.ConvertTrackSetting(source, dest)
        End Function
#End Region

#Region "Typeカウンタ設定"
        ''' <summary>
        ''' dest is ByRef, as in ConvertTrackSetting and ConvertSizeCounter, so both the caller's
        ''' variable and the return value reflect whatever object the delegate leaves in it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As PrintStar.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CTypeCounter) As _
                                                PS42.Device.UserAuth.Parameter.CTypeCounter
            Return ConvV42.CTrack.ConvertTypeCounter(source, dest)
        End Function
#End Region


#Region "Sizeカウンタ設定"
        Public Shared Function ConvertSizeCounter(ByVal source As PrintStar.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As PS42.Device.UserAuth.Parameter.CSizeCounter) As _
                                                PS42.Device.UserAuth.Parameter.CSizeCounter
            Return ConvV42.CTrack.ConvertSizeCounter(source, dest)
        End Function
#End Region


    End Class


End Namespace
