' Converts V30 user information to V20, with V23 as the required middle step. This covers user
' collections, single users, auth-user settings, and type and size counters. Each value goes
' through a V30-to-V23 converter, and that result goes through the v2 library's V23-to-V20
' converter. Nothing is kept between calls, and caller-supplied destinations appear only in the
' final step.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Convert Collection from V30 to V20
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' A complete V23 copy of the list is built inline and then converted as a whole into
            ' the V20 collection returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Convert from V30 to V20
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection,
                                              intStartIndex As Integer) As Integer

            ' The V20 MoveCollection receives the V23 list along with the caller's destList and
            ' start index, and its integer result passes straight back to the caller.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert Item from V30 to V20
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' The first stage is given Nothing, so the caller's dest plays no part in it; because
            ' dest is ByVal, a replacement made in the V20 stage reaches the caller only through
            ' the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert AuthUserSetting from V30 to V20
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            destTemp = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceTemp, destTemp)

            ' The caller's ByRef dest is forwarded only here, together with the V23 setting
            ' returned above.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert TypeCounter from V30 to V20
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            'V30 -> V23
            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' The V23 counter is obtained through the UnityToUnity-qualified V30toV23 path and
            ' replaces the initial Nothing in destTemp.
            destTemp = UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(sourceTemp, destTemp)

            'V23 -> V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert SizeCounter from V30 to V20
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter


            'V30 -> V23
            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' As with the type counter, only the returned V23 size counter is passed on to the V20
            ' step.
            destTemp = UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(sourceTemp, destTemp)

            'V23 -> V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(destTemp, dest)

        End Function

    End Class
End Namespace
