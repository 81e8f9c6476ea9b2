' Converts user-authentication data from the V23 data objects to the V41 data objects. Each call
' is forwarded unchanged to the same-named method of the V23toV41 CUser converter in
' DataConvertV41. Unlike the V23toV421 classes, this class converts in one step, with no V30
' intermediate, and its results are V41 types rather than V421 ones. It holds no state, so its
' methods can be called in any order. All mapping rules and all handling of empty or Nothing input
' come from the V41 converter.
Namespace V23toV41.UserAuth
    ''' <summary>
    ''' Convert data for User Authentication features
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CUser
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Builds a new V41 collection from the whole V23 list. This wrapper adds no checks, so
            ' an empty or Nothing list is handled exactly as the V41 converter handles it.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef here and is passed on as is, and intStartIndex is passed through
            ' unchanged. The Integer result is whatever the V41 converter returns; this layer does
            ' not interpret it.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, so if the converter replaces the object, the caller sees the
            ' replacement only through the return value, not through its own argument; callers
            ' should use the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' ConvertAuthUserSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is taken ByRef and forwarded directly, and the converted authentication setting
            ' returned by the V41 converter is passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' Uses the same ByRef pass-through as ConvertAuthUserSetting, applied to the per-type
            ' counter; no value is altered in this layer.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' Uses the same ByRef pass-through, applied to the size counter; the V41 converter
            ' alone decides the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
