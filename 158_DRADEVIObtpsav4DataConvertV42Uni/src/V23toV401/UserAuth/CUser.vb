' Converts V23 user-authentication data to the V401 model: user collections, single users, auth
' user settings, and type and size counters. Every method hands its arguments to the same-named
' method in DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser and returns its result, with no
' V3.0 intermediate and no state. CreateCollection builds a new collection, while MoveCollection
' writes into a collection the caller already holds.
Namespace V23toV401.UserAuth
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
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection
            ' The whole V23 user list becomes a new V401 collection in a single library call.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' バージョンＵＰ対応
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The caller's destList is passed by reference together with the start index. The
            ' returned integer is whatever the library's move reports.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo
            ' dest is ByVal here. A replacement object made by the library reaches the caller only
            ' as the return value, never through the argument.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting
            ' The auth user setting is converted by the library, with the caller's dest forwarded
            ' by reference.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is passed straight through, so its mapping is defined entirely in
            ' the library.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is converted in one call, and the library's return value is
            ' returned unchanged.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
