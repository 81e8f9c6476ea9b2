' Converts user records, their collections, the auth user setting, and its type and size counters
' from V34 to V23. Each method chains the V34-to-V30 user converter with the V30-to-V23 one. Only
' the intermediate V30 object passes between them, and the second stage's result is returned. The
' class holds no state and does no field mapping itself, so the behaviour on empty or Nothing
' input is decided by those converters.
Imports dataobjectSource = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports dataobjectDest = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports UnityV34toV30 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V34toV30
Imports UnityV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23

Namespace V34toV23.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' Builds a V30 collection from the whole source list, then the V23 collection that is
            ' returned from it.
            destListV30 = UnityV34toV30.UserAuth.CUser.CreateCollection(sourceList)
            destList = UnityV30toV23.UserAuth.CUser.CreateCollection(destListV30)

            Return destList
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer) As Integer
            Dim lngReturnValue As Integer
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The full list is converted to V30 first. destList (ByRef) and intStartIndex go
            ' unchanged to the V30-to-V23 MoveCollection, whose integer result is returned as is.
            listV30 = UnityV34toV30.UserAuth.CUser.CreateCollection(sourceList)
            lngReturnValue = UnityV30toV23.UserAuth.CUser.MoveCollection(listV30, destList, intStartIndex)

            Return lngReturnValue
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike in the parameter converters below, so a replacement object
        ''' created inside can reach the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Nothing is passed as the V30 destination, so the intermediate object is the one
            ' returned by the first stage, and the initial Nothing above is simply overwritten.
            destV30 = UnityV34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            destV23 = UnityV30toV23.UserAuth.CUser.ConvertItem(destV30, dest)

            Return destV23
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As dataobjectSource.Parameter.CAuthUserSetting, ByRef dest As dataobjectDest.Parameter.CAuthUserSetting) As dataobjectDest.Parameter.CAuthUserSetting
            '2012/12/28 利用制限対応 add
            Dim sourceV34 As dataobjectSource.Parameter.CAuthUserSetting = source
            Dim destV23 As dataobjectDest.Parameter.CAuthUserSetting
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' destV30 starts as Nothing and is replaced by the returned V30 setting. The caller's
            ' dest is involved only in the second stage.
            destV30 = UnityV34toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CUser.ConvertAuthUserSetting(destV30, dest)

            Return destV23
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As dataobjectSource.Parameter.CTypeCounter, ByRef dest As dataobjectDest.Parameter.CTypeCounter) As dataobjectDest.Parameter.CTypeCounter
            Dim sourceV34 As dataobjectSource.Parameter.CTypeCounter = source
            Dim destV23 As dataobjectDest.Parameter.CTypeCounter
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' These counters go through the CUser converters, not the CTrack ones, even though the
            ' parameter types are the same. Changing the counter mapping in one class therefore
            ' does not change the other.
            destV30 = UnityV34toV30.UserAuth.CUser.ConvertTypeCounter(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CUser.ConvertTypeCounter(destV30, dest)

            Return destV23
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As dataobjectSource.Parameter.CSizeCounter, ByRef dest As dataobjectDest.Parameter.CSizeCounter) As dataobjectDest.Parameter.CSizeCounter
            Dim sourceV34 As dataobjectSource.Parameter.CSizeCounter = source
            Dim destV23 As dataobjectDest.Parameter.CSizeCounter
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Same two stages as the type counter: the first stage returns the V30 size counter,
            ' and the second converts it with the caller's dest.
            destV30 = UnityV34toV30.UserAuth.CUser.ConvertSizeCounter(sourceV34, destV30)

            destV23 = UnityV30toV23.UserAuth.CUser.ConvertSizeCounter(destV30, dest)

            Return destV23
        End Function

    End Class
End Namespace
