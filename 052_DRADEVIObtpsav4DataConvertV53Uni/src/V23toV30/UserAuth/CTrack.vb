' Converts V23 track records and their parameters to V30 by forwarding every call to
' psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack. A whole collection can be built
' fresh, or copied into an existing destination collection from a start index. Single track
' records and their track-setting, type-counter and size-counter parameters each have their own
' item converter. The class keeps no state, so calls are independent of each other.
Namespace V23toV30.UserAuth
    Public Class CTrack
        'コレクションの作成
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function
        'コレクション間のデータコピー
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>Unity::V23::CTrackInfo→Unity::V30::CTrackInfo変換関数</summary>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>Unity::V23::CTrackSetting→Unity::V30::CTrackSetting変換関数</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>Unity::V23::CTypeCounter→Unity::V30::CTypeCounter変換関数</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>Unity::V23::CSizeCounter→Unity::V30::CSizeCounter変換関数</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
