' Converts V23 internal user-authentication user information to V53 through V30; this covers the
' user list, single users, auth user settings, and the type and size counters. Each method turns
' its V23 input into a V30 object with the V23toV30 CUser method of the same name, using Nothing
' as the destination. It then gives the result to the matching V30toV53 method. The application
' option goes only to that second stage, and only from the list, item and auth-user-setting
' methods, since the counter methods take none. ConvertItem takes dest ByVal, so its caller must
' use the returned object.
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' デバイス用変換クラスV23->V53 ユーザー認証内部ユーザー情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V23Object.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Object.CUserInfoCollection
            ' 戻り値の生成
            Dim result As V53Object.CUserInfoCollection = V30toV53.UserAuth.CUser.CreateCollection(V30.UserAuth.CUser.CreateCollection(sourceList), oAppOption)

            ' 戻り値の設定
            Return result

        End Function

        ''' <summary>
        ''' List要素のデータコピー.List要素をコピーして追加する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V23Object.CUserInfoCollection _
                                                 , ByRef destList As V53Object.CUserInfoCollection _
                                                 , ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' 移動する件数を取得
            Dim intCnt As Integer = 0

            ' データコンバート
            Dim sourceObjectV3 As V30Object.CUserInfoCollection
            ' As with the other list moves, the full source list becomes a V30 collection before
            ' the start index is considered. intStartIndex, destList and oAppOption go only to the
            ' V30toV53 move, and its count is returned as is.
            sourceObjectV3 = V30.UserAuth.CUser.CreateCollection(sourceList)
            ' V30からV53への変換処理を呼び出す
            intCnt = V30toV53.UserAuth.CUser.MoveCollection(sourceObjectV3, destList, intStartIndex, oAppOption)

            ' 戻り値の設定
            Return intCnt

        End Function

        ''' <summary>
        ''' 指定された要素のデータコピー
        ''' 作成と設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V23Object.CUserInfo, ByVal dest As V53Object.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Object.CUserInfo
            ' V30に変換し、V30からV53に変換処理
            Dim sourceV30 As V30Object.CUserInfo = V30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' Only this V30toV53 stage receives the caller's dest and the app option. The V23toV30
            ' stage saw neither, so anything that depends on the option is decided here.
            Return V30toV53.UserAuth.CUser.ConvertItem(sourceV30, dest, oAppOption)
        End Function

        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V23Object.Parameter.CAuthUserSetting, ByRef dest As V53Object.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V53Object.Parameter.CAuthUserSetting
            ' V30toV53で行う
            Dim sourceV30 As V30Object.Parameter.CAuthUserSetting = V30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting(sourceV30, dest, oAppOption)
        End Function
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V23Object.Parameter.CTypeCounter, ByRef dest As V53Object.Parameter.CTypeCounter) As V53Object.Parameter.CTypeCounter
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CTypeCounter = V30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CUser.ConvertTypeCounter(sourceV3, dest)
        End Function
        ''' <summary>
        ''' 静的コンストラクタ。クラスのインスタンスを生成せず共通のメソッドから呼び出せる
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V23Object.Parameter.CSizeCounter, ByRef dest As V53Object.Parameter.CSizeCounter) As V53Object.Parameter.CSizeCounter
            ' V30toV53で行う
            Dim sourceV3 As V30Object.Parameter.CSizeCounter = V30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' V30toV53で行う
            Return V30toV53.UserAuth.CUser.ConvertSizeCounter(sourceV3, dest)
        End Function
    End Class
End Namespace
