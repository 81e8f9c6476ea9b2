Namespace V23toV30.UserAuth
    ''' <summary>
    ''' CUser class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <returns>ConvertList</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Builds a new V30 user collection from the V23 one by delegating to the existing
            ' converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <param name="destList">dest List</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <returns>int value</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            ' destList is by reference and intStartIndex is passed through untouched. The integer
            ' result comes straight from the existing converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Object convert
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is taken by value here, unlike the other converters. If the existing converter
            ' replaces the object, only the return value carries the new one, and the caller's
            ' variable still refers to the old object.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Convert AuthUserSetting
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Auth user setting, type counter and size counter each have their own converter
            ' method. ConvertItem is not used for them.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function
        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Pass-through with dest by reference, so a replaced counter object reaches the
            ' caller.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pass-through as ConvertTypeCounter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
