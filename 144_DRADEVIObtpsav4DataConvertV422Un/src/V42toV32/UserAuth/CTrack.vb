' Converts tracking information from the V42 user-auth model to the V32 one, forwarding each
' method to DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack. CreateCollection builds a whole
' V32 track-info collection in one call. MoveCollection fills an existing one from a start index
' and reports how many items were not moved. ConvertItem converts one track-info entry. The
' remaining methods convert the track setting, type counter and size counter parameters one at a
' time.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.T4C
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V42toV32.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a new V32 collection from the whole source. Nothing or empty input is handled
        ''' however the delegated method handles it.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection

            destList = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.CreateCollection(sourceList)

            Return destList

        End Function

        ''' <summary>
        ''' リストの逐次移送処理
        ''' </summary>
        ''' <param name="sourceList">移送元リストオブジェクト</param>
        ''' <param name="destList">移送先リストオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移送出来なかった数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so the caller's variable follows any new collection the delegated
            ' method assigns. The result is documented as the count left unmoved, so a nonzero
            ' value means items from intStartIndex onward were not all transferred.
            Dim intRemaingCount As Integer = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

            Return intRemaingCount

        End Function

        ''' <summary>
        ''' Unlike the other converters in this class, dest is ByVal here. If the delegated method
        ''' makes a new object, only the return value carries it, and the caller's variable still
        ''' holds the old reference.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo) As DataObjectV32.Device.UserAuth.CTrackInfo

            Dim objResult As DataObjectV32.Device.UserAuth.CTrackInfo = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.ConvertItem(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the track setting parameter alone against a ByRef destination. It is the only
        ''' method in this class declared without Overloads.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the per-type counter parameter; dest is ByRef, so a replaced instance reaches
        ''' the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)

            Return objResult
        End Function

        ''' <summary>
        ''' Converts the per-size counter parameter in the same ByRef way, returning the delegated
        ''' method's result.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)

            Return objResult
        End Function

    End Class
End Namespace
