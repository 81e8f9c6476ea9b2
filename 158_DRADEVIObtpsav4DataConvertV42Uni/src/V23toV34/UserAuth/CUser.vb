' Converts V23 user-authentication data (user collections, single users, per-user auth settings
' and type and size counters) into the V34 object model. Every method runs two steps in the same
' order: the V23toV30 converter first builds a V3.0 intermediate, and the V30toV34 converter then
' turns that into the V3.4 result. The class holds no state. The V3.0 object is local to each call
' and is never seen by the caller. When the mapping of a field changes, the change belongs in one
' of those two step classes, not here.
Imports System.CodeDom.Compiler

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device


Namespace V23toV34.UserAuth
    ''' <summary>
    ''' Userクラス             </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            ' The first step is the whole V23-to-V30 collection build. The V23 list is read only
            ' through that call, so items are shaped exactly as the V3.0 converter shapes them.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' The V3.0 collection is handed straight to the V30-to-V34 builder, and its result is
            ' the collection returned. Any filtering or defaulting comes from the two chained
            ' calls.
            Dim blank As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection = UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(sourceV30)
            Return blank
        End Function

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V3.0 before anything is moved. The move step
            ' therefore only ever sees V3.0 items, even though the caller passed V23 data.
            Dim sourceListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' destList and intStartIndex are forwarded untouched, and the integer the V30-to-V34
            ' move returns is passed back as is. Whatever that number counts or signals is defined
            ' there.
            Dim intResult As Integer = UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(sourceListV30, destList, intStartIndex)
            Return intResult
        End Function


        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            ' Nothing is passed as the V3.0 destination, so the first step receives no existing
            ' object to fill. Only the caller's V34 dest reaches the second step.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal in this method, so if the second step substitutes a different object,
            ' the caller sees it only through the return value.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo = UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(sourceV30, dest)
            Return dest30
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            ' As in ConvertItem, the intermediate V3.0 setting is requested with no destination.
            ' That keeps the first step from writing into any object the caller owns.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' The caller's ByRef dest is forwarded to the V30-to-V34 step, and the object that
            ' step returns is the result.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting = UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, dest)
            Return dest30
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is lifted to V3.0 on its own, with no existing destination.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' The V34 counter comes from the second step, which receives the caller's dest.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(sourceV30, dest)
            Return dest30
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            ' The same two-step pattern applies to the size counter, starting from a V3.0 object
            ' built from nothing.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' The caller's V34 size counter is passed to the final step, and that step's return
            ' value is the result.
            Dim dest30 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(sourceV30, dest)
            Return dest30
        End Function


    End Class

End Namespace
