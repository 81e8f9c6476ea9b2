' Converts user-authentication data from the V50 data objects down to the V20 (DataObject) types
' by chaining three converters: V50 to V30 and V30 to V23 from the v4 library, then V23 to V20
' from the v2 library. Every method follows the same pattern, feeding each stage's result in as
' the source of the next, and the classes hold no state of their own. Flags and app options given
' by the caller reach only the first stage, so any handling that depends on them happens in the
' V50 to V30 step. The destination object, the start index and the returned count belong only to
' the last stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth

Namespace V50toV20.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Converts one auth setting in three hops. IsNeedTrack is handed only to the V50 to V30
        ''' stage, and the caller's dest is given only to the final V23 to V20 call. The
        ''' intermediate V30 and V23 variables begin as Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DataObject.Device.UserAuth.CAuthSetting, ByVal [IsNeedTrack] As Boolean) As DataObject.Device.UserAuth.CAuthSetting
            Dim tmp As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' tmp is taken from the return value, so the chain does not depend on whether the
            ' stage also writes through its dest argument.
            tmp = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, tmp, [IsNeedTrack])
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tmp, tmpv23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpv23, dest)
        End Function

        ''' <summary>
        ''' Converts a single Active Directory domain info object, not a collection, despite the
        ''' method name. There is no Nothing check here, so a Nothing source is handled however the
        ''' stage converters handle it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim retList As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(tmpv30)
            retList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpv23)
            Return retList
        End Function
    End Class

    Public Class CTrack

        ''' <summary>
        ''' Builds a V20 track collection by converting the whole collection at each stage. The
        ''' result is whatever the V23 to V20 CreateCollection returns.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(tmpv30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmpv23)
        End Function

        ''' <summary>
        ''' Only the final stage moves entries into the caller's destList at intStartIndex. The
        ''' first two stages still convert the entire source with CreateCollection, so every source
        ''' entry passes through V30 and V23 first. The returned count is the one reported by the
        ''' last stage, which always overwrites the initial 0.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            intCount = 0
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(tmpv30)
            intCount = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpv23, destList, intStartIndex)
            Return intCount
        End Function

        ''' <summary>
        ''' dest is ByVal, so a new object produced by the last stage reaches the caller only
        ''' through the return value, and the caller's own variable is not reassigned.
        ''' ConvertTrackSetting, by contrast, takes dest ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, tmpv30)
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(tmpv30, tmpv23)
            dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpv23, dest)
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef and passed straight to the last stage, so whether the caller's variable
        ''' changes depends on how that stage declares its parameter. The return value carries the
        ''' result either way.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, tmpv30)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmpv30, tmpv23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpv23, dest)
        End Function

        ''' <summary>
        ''' Uses the same chain for the per-type counter and returns the last stage's result without
        ''' assigning it to dest here.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, tmpv30)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmpv30, tmpv23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpv23, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, tmpv30)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmpv30, tmpv23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpv23, dest)
        End Function
    End Class

    ''' <summary>
    ''' The user converters follow the track pattern but add oAppOption.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' oAppOption is passed only to the V50 to V30 stage. The V30 to V23 and V23 to V20 stages
        ''' are called without it, so any option-dependent conversion is settled in that first hop.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CUserInfoCollection

            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(tmpv30)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmpv23)
        End Function

        ''' <summary>
        ''' Like CTrack.MoveCollection, the whole source is first converted with CreateCollection
        ''' through V30 and V23, applying oAppOption in the first hop. Only then does the last stage
        ''' move the result into destList at intStartIndex and supply the count.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intCount As Integer
            intCount = 0
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(tmpv30)
            intCount = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmpv23, destList, intStartIndex)
            Return intCount
        End Function

        ''' <summary>
        ''' dest is ByVal, so callers must use the return value. oAppOption reaches only the first
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo
            Dim tmpv30 As DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, tmpv30, oAppOption)
            Dim tmpv23 As DataObjectV23.Device.UserAuth.CUserInfo = Nothing
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(tmpv30, tmpv23)
            dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmpv23, dest)
            Return dest
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, tmpv30, oAppOption)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpv30, tmpv23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpv23, dest)
        End Function

        ''' <summary>
        ''' Unlike the CTrack version, this assigns the last stage's result back to the ByRef dest.
        ''' The caller's variable therefore holds the converted counter as well as receiving it as
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, tmpv30)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tmpv30, tmpv23)
            dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpv23, dest)
            Return dest
        End Function

        ''' <summary>
        ''' Like ConvertTypeCounter above: the result is both written back through the ByRef dest
        ''' and returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpv30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpv23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmpv30 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, tmpv30)
            tmpv23 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tmpv30, tmpv23)
            dest = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpv23, dest)
            Return dest
        End Function
    End Class
End Namespace
