' Converts V23 user information straight to the V401 object model: the user-info collection,
' single user-info items, and their authentication user setting, type counter and size counter
' parameters. Each method forwards its arguments unchanged to the method of the same name in
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser and returns that method's result. No V30
' intermediate is built and no state is kept. Behaviour on empty lists, Nothing or bad indexes
' therefore comes entirely from that converter.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataConvertV401 = DRADEVIO.bt.psa.v4.DataConvertV401


Namespace V23toV401.UserAuth

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' ユーザー認証設定のオブジェクトを変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''     [Administrator]	2011/08/9	Created
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CUser

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks></remarks>
        ''' <history>
        '''     [Administrator]	2011/08/18	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectV401.Device.UserAuth.CUserInfoCollection

            ' Receives the V401 user collection from the single conversion step.
            Dim destList As DataObjectV401.Device.UserAuth.CUserInfoCollection

            ' The V23 user list is converted directly. No V30 collection is created first, unlike
            ' the V23toV40 converters.
            destList = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.CreateCollection(sourceList)
            ' The converter's collection is returned without changes.
            Return destList
        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/08/18	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' sourceList, the caller's ByRef destList and intStartIndex are passed straight
            ' through, and the converter's integer result is returned unchanged. How the start
            ' index places the moved users in destList is decided by that converter.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/08/18	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo

            ' dest is ByVal here, while the parameter methods below take it ByRef. The converter
            ' therefore cannot replace the caller's variable, and the returned user item is the
            ' result to use.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/08/18	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) _
            As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            ' The authentication user setting and the caller's ByRef dest are forwarded in one
            ' step, and the V401 setting returned by the converter is passed back.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function


        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/08/18	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' The type counter is forwarded with the caller's dest, and the converter's result is
            ' returned as is.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/08/09	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter is converted the same way as the type counter: one delegated call,
            ' with no intermediate object or extra processing.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
