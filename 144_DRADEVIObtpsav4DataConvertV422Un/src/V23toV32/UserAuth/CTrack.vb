Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.UserAuth

    ''' <summary>
    ''' Class for converting track information to the format of V3.2
    ''' </summary>
    Public Class CTrack

#Region " Functions "


        ''' <summary>
        ''' Create a new collection
        ''' </summary>
        ''' <param name="sourceList">Select a collection which you want to convert</param>
        ''' <returns>Collection which has been converted</returns>
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' Create a new collection
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection((v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function


        ''' <summary>
        ''' Append a collection 
        ''' </summary>
        ''' <param name="sourceList">Select a collection which you want to convert</param>
        ''' <param name="destList">Select a collection which is added</param>
        ''' <param name="intStartIndex">Start point of a collection added converted collection</param>
        ''' <returns>Number of converted data ( When convert was failed, it returns -1 )</returns>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' Create a new collection

            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' convert user information item
        ''' </summary>
        ''' <param name="source">target item</param>
        ''' <param name="dest">initialize data</param>
        ''' <returns>Converted item</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) _
                                            As psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            'Convert the meta data into V3.0
            Dim v30UserInfo As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            'Convert the meta data (V3.0) into V3.2
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(v30UserInfo, dest)

        End Function

        ''' <summary>
        ''' Convert TrackSetting
        ''' </summary>
        ''' <param name="source">tracksetting before convertion</param>
        ''' <param name="dest">tracksetting after convertion</param>
        ''' <returns>tracksetting after convertion</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            ' The V2.3 track setting is converted to V3.0 with Nothing as its dest, so that step
            ' creates the intermediate object. The caller's dest is used only by the V3.0 to V3.2
            ' step. Because dest is ByRef, that step may assign the caller's variable as well as
            ' return the result.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">TypeCounter before convertion</param>
        ''' <param name="dest">TypeCounter after convertion</param>
        ''' <returns>TypeCounter after convertion</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' These type counters go through CTrack's converters, not CUser's, even though the
            ' parameter types match CUser.ConvertTypeCounter exactly. Calling the CUser version
            ' here would send track counters through the user conversion instead.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">SizeCounter before convertion</param>
        ''' <param name="dest">SizeCounter after convertion</param>
        ''' <returns>SizeCounter after convertion</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters use the same two-step order through CTrack's converters. The V3.0
            ' object exists only between the two calls, so nothing from it is kept unless the V3.2
            ' step copies it into the result or dest.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

#End Region

    End Class

End Namespace
