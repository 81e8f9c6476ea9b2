' Converts V34 track records, track settings and type and size counters into V401 objects. Each
' function forwards to the same-named one in
' DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack and returns its result untouched. All
' members are Shared and the class has no fields, so calls share no state and need no order.
' CreateCollection returns a new V401 collection, while MoveCollection works on a destList the
' caller supplies, together with intStartIndex.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth

Namespace V34toV401.UserAuth

Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' destList is ByRef and intStartIndex is passed on as given. The Integer returned is the
    ''' delegated method's result, handed back without change.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the other converters here, dest is ByVal. If the delegated method assigns a new
    ''' object to its parameter, the caller's variable still holds the old one, so use the returned
    ''' object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' dest is ByRef and forwarded as is. If the delegated method also takes it ByRef and replaces
    ''' it, the caller's variable receives the replacement.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    '管理者モード制約に伴う追加
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    '管理者モード制約に伴う追加
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

        Return DataConvertV401.UnityToUnity.V34toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
