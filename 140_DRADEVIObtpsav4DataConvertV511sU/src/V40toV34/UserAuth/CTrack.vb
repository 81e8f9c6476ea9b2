' Converts usage tracking data from V40 to V34: whole tracking collections, single entries, the
' track setting, and the per-type and per-size counters. Every method forwards its arguments
' unchanged to DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack and returns that result.
' Behaviour on empty or null input is therefore the delegate's. MoveCollection is the only method
' that takes a start index and returns an Integer.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V40toV34.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create Collection
        ''' </summary>
        Public Overloads Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection _
                    ) As DataObjectV34.Device.UserAuth.CTrackInfoCollection

            ' Builds the V34 collection from the V40 list in one call, with no destination
            ' supplied by the caller.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Move Collection
        ''' </summary>
        Public Overloads Shared Function MoveCollection( _
                    ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer _
                    ) As Integer

            ' destList is taken ByRef here. intStartIndex and the Integer result pass through
            ' without any check or adjustment.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal. Even if the delegate assigned a new
        ''' destination, the caller's variable would keep the original object. Only changes made to
        ''' that object reach the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
                    ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo _
                    ) As DataObjectV34.Device.UserAuth.CTrackInfo

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        Public Overloads Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting _
            ) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting


            ' Converts the track setting parameter, passing source and dest through as given.
            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Overloads Shared Function ConvertTypeCounter( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        Public Overloads Shared Function ConvertSizeCounter( _
                    ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
                    ) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV34.UnityToUnity.V40toV34.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
