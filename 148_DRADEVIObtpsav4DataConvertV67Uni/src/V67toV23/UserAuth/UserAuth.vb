' Converts user-authentication data from the V67 model to the V23 model in two steps. Each method
' first calls the matching V67toV30 converter, then the v3 library's V30toV23 converter, and
' returns that result. CAuthSetting handles authentication settings and Active Directory domain
' info, CTrack handles tracking records, settings and counters, and CUser handles user records,
' user settings and counters. Extra inputs such as IsNeedTrack and oAppOption reach only the first
' step, and the caller's destination reaches only the second. No state is held between calls.
Namespace V67toV23.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack goes only to the V67toV30 step, and the V30toV23 step takes no such flag.
        ''' Any effect of the flag must therefore already be present in the intermediate V30 object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, dest)

        End Function

        ''' <summary>
        ''' Converts a single Active Directory domain info object despite the List name. There is no
        ''' destination argument, so the V30toV23 step supplies the returned object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CAuthSetting.ConvertList(source)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(dest)

        End Function
    End Class
    Public Class CTrack

        ''' <summary>
        ''' Returns a V23 collection built by the second step. The V30 collection in between exists
        ''' only inside this call.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Dim sourcev30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourcev30)
        End Function

        ''' <summary>
        ''' The source is fully converted to V30 before the move. The V30toV23 MoveCollection
        ''' decides how intStartIndex positions the items in destList and which integer is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim sourcev30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourcev30, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' dest is ByVal here, unlike in the setting converters. If the second step replaces it,
        ''' the caller sees the new object only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim v30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v30, dest)

        End Function

        ''' <summary>
        ''' Passes Nothing to the V67toV30 step and the caller's ByRef dest to the V30toV23 step, so
        ''' any object that step assigns to dest reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, dest)

        End Function

        ''' <summary>
        ''' Uses the CTrack converters in both steps. CUser.ConvertTypeCounter takes the same types
        ''' but goes through the CUser converters instead.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, dest)
        End Function
    End Class
    Public Class CUser
        ''' <summary>
        ''' oAppOption is needed only by the V67toV30 step; the V30toV23 CreateCollection is called
        ''' without it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v30)
        End Function

        ''' <summary>
        ''' The conversion is the same as in CreateCollection. Placement into destList from
        ''' intStartIndex, and the returned integer, are left to the V30toV23 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim sourcev30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourcev30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' As in CTrack.ConvertItem, dest is ByVal, so the caller gets a replaced object only
        ''' through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v30, dest)
        End Function

        ''' <summary>
        ''' oAppOption goes to the first step only. dest is ByRef and is handed to the second step
        ''' as it is, including when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, dest)
        End Function
        ''' <summary>
        ''' Goes through the CUser converters in both steps, not the CTrack ones, even though the
        ''' argument types match CTrack.ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, dest)
        End Function

        ''' <summary>
        ''' Mirrors ConvertTypeCounter for size counters, again using the CUser converters in both
        ''' steps with dest passed ByRef to the second.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, dest)
        End Function

    End Class
End Namespace
