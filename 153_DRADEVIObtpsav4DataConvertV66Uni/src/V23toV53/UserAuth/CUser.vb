' Converts user information, and its auth-user settings and counters, from the V23 model to the
' V53 model through the V30 model. Each method runs the V23toV30 converter first and feeds its V30
' result to the V30toV53 converter of the same name, returning that converter's result. The
' CAppOption argument never reaches the first stage. It is handed only to the second stage for
' collections, single items and auth-user settings, while the type and size counter methods take
' none. No state is kept between calls.
Option Explicit On
Option Strict On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity


Namespace V23toV53.UserAuth
    Public Class CUser

#Region " User情報 "

        ''' <summary>
        ''' Userユーザー情報コレクション生成
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報コレクション（旧形式）</param>
        ''' <param name="oAppOption">附属情報</param>
        ''' <returns>ユーザー情報コレクション</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' V30 list from the first stage, which is called without oAppOption.
            Dim objList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection 'V3用
            Dim objListReturn As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection 'V4用

            'V2→V3
            objList = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V3→V4
            objListReturn = V30toV53.UserAuth.CUser.CreateCollection(objList, oAppOption)

            ' Returns the V53 collection as built by V30toV53, the only stage that received
            ' oAppOption.
            Return objListReturn
        End Function

        ''' <summary>
        ''' ユーザー情報コレクション生成
        ''' </summary>
        ''' <param name="sourceList">転送元パブリック情報コレクション</param>
        ''' <param name="destList">転送先パブリック情報コレクション</param>
        ''' <param name="intStartIndex">転送開始インデックス</param>
        ''' <param name="oAppOption">附属情報</param>
        ''' <returns>エラーコード</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer, _
                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As Integer
            ' Only the conversion to V30 happens here; copying into destList from intStartIndex
            ' onward, and the error code returned, come from V30toV53.MoveCollection together with
            ' oAppOption.
            Dim objList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection '変換用V3コレクション

            'V2→V3
            objList = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            'V3→V4
            Return V30toV53.UserAuth.CUser.MoveCollection(objList, destList, intStartIndex, oAppOption)

        End Function


        ''' <summary>
        ''' ユーザーユーザー情報アイテム変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">附属情報</param>
        ''' <returns>変換先インスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' Nothing is passed as the V30 destination, so the first stage supplies the
            ' intermediate item; the caller's dest and oAppOption are used only by the V53 stage,
            ' and because dest is ByVal the converted item should be read from the return value.
            Dim objUserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo '変換用V3

            'V2→V3
            objUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            'V3→V4
            Return V30toV53.UserAuth.CUser.ConvertItem(objUserInfo, dest, oAppOption)

        End Function

#End Region

#Region " 設定情報取得 "

        ''' <summary>
        ''' Auth-user settings differ from the counters below in needing oAppOption, which again
        ''' goes only to the V30toV53 stage.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Intermediate V30 settings object; the V23 source is read only by the first stage
            ' that builds it.
            Dim objAuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting '変換用V3

            'V2→V3
            objAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            'V3→V4
            Return V30toV53.UserAuth.CUser.ConvertAuthUserSetting(objAuthUserSetting, dest, oAppOption)

        End Function

        ''' <summary>
        ''' Takes the same parameter types as CTrack.ConvertTypeCounter, but this one routes through
        ''' the CUser converters of both stages.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim objTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter '変換用V3

            'V2→V3
            objTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            'V3→V4
            Return V30toV53.UserAuth.CUser.ConvertTypeCounter(objTypeCounter, dest)

        End Function

        ''' <summary>
        ''' Size counters take the same CUser path; neither stage needs an app option here.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim objSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter '変換用V3

            'V2→V3
            objSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            'V3→V4
            Return V30toV53.UserAuth.CUser.ConvertSizeCounter(objSizeCounter, dest)

        End Function


#End Region

    End Class
End Namespace
