' Converts V30 user-authentication data to V20 through the v2 DataObjectV23 types. Every method
' first calls the V61-layer V30toV23 CUser; the single-item methods pass it Nothing as the
' destination and keep its return value. The intermediate object then goes to V23toV20 CUser,
' together with the caller's destination or start index. The second call's result is returned
' unchanged, so the V20 output and its handling of destinations come from V23toV20, and no
' exception is caught here.
Imports DRADEVIO.bt.psa.v1.DataObject
Imports DRADEVIO.bt.psa.v2

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' Converts V30 user data to V20 in two hops. The V61-layer V30toV23 converter runs first, then
    ''' the existing V23toV20 converter. No field is mapped here, so a mapping change belongs in one
    ''' of those two converters.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim retUserA As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim retUser As v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' The first hop converts the entire list; nothing is filtered or merged at this layer.
            retUserA = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            '↑のデータをV20に変換する
            '(でも、今同じデータなんで…もう一度V20に変換する)
            retUser = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(retUserA)
            Return retUser
        End Function


        ''' <summary>
        ''' v30をv20にコンバートします。
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intRet As Integer

            Dim vscv1Users As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' All of sourceList goes through the first hop. intStartIndex only reaches
            ' V23toV20.MoveCollection, and the Integer that call returns is this method's result.
            vscv1Users = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)

            ' Because destList is ByRef here, V23toV20 receives the caller's own variable, so any
            ' replacement it makes through a ByRef parameter reaches the caller.
            intRet = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(vscv1Users, destList, intStartIndex)
            Return intRet
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo _
                                           ) As v2.DataObject.Device.UserAuth.CUserInfo

            Dim sourceV20 As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Nothing is passed as the first hop's destination, so the intermediate object is
            ' whatever that converter returns.
            sourceV20 = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)

            ' Unlike the other methods here, dest is ByVal, so a destination replaced inside
            ' V23toV20 reaches the caller only through this return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(sourceV20, dest)

        End Function


        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim returnValue As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim sourceV20 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' The first hop gets Nothing as its destination; the caller's ByRef dest goes only to
            ' the second hop.
            sourceV20 = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            returnValue = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(sourceV20, dest)

            Return returnValue
        End Function


        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim returnValue As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            returnValue = Nothing
            ' Same two-hop pattern as ConvertAuthUserSetting: Nothing goes to the first hop, and
            ' the caller's ByRef dest goes to the second.
            sourceV20 = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            returnValue = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(sourceV20, dest)
            Return returnValue
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim returnValue As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            returnValue = Nothing
            ' Size counters follow the same path as the type counters above.
            sourceV20 = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            returnValue = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(sourceV20, dest)
            Return returnValue
        End Function




    End Class
End Namespace
