' Converts user records and per-user authentication settings and counters from V53 to V20. The
' conversion runs through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in that order, each
' stage taking the previous result. The application option object affects only the first stage,
' and only the last stage writes into any destination supplied by the caller. The class has no
' state.
Namespace V53toV20.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Converts the whole user collection at each stage and returns the collection produced by
        ''' the last one.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim vCollectionV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim vCollectionV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim vCollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' oAppOption is given only to the V53-to-V30 stage. The later stages take no option,
            ' so any effect it has must already be in the V30 collection.
            vCollectionV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            vCollectionV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(vCollectionV30)
            vCollectionV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(vCollectionV23)
            CreateCollection = vCollectionV20
        End Function
        ''' <summary>
        ''' Converts the full source list through the first two stages. It then lets the V23-to-V20
        ''' MoveCollection place the items into destList from intStartIndex, and returns that
        ''' stage's integer result unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim vCollectionV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim vCollectionV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim vCollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            vCollectionV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            vCollectionV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(vCollectionV30)
            ' destList is ByRef at this level and is passed straight through, so any replacement
            ' made by the final stage reaches the caller.
            MoveCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(vCollectionV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so the caller sees a replacement object only through the return
        ''' value, not through its own variable. oAppOption again reaches only the first stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' Starting from Nothing makes the V30 user a fresh object that only this call uses.
            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(vSource, Nothing, oAppOption)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(vDestV23, dest)

            ConvertItem = vDestV20
        End Function
        ''' <summary>
        ''' The auth user setting uses the same chain. The option object shapes the V30 result, and
        ''' the caller's ByRef dest is filled only at the end.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(vSource, Nothing, oAppOption)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(vDestV23, dest)

            ConvertAuthUserSetting = vDestV20
        End Function
        ''' <summary>
        ''' Type counters converted via the three stages. No Nothing check on dest is made, so that
        ''' case is left to the final converter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(vDestV23, dest)

            ConvertTypeCounter = vDestV20
        End Function
        ''' <summary>
        ''' Size counters converted via the three stages, with dest reaching only the V23-to-V20
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(vDestV30, Nothing)

            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(vDestV23, dest)

            ConvertSizeCounter = vDestV20
        End Function
    End Class

End Namespace
