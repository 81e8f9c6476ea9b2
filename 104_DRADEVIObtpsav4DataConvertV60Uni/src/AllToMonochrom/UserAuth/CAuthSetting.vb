' Converts the user-authentication part of a device configuration from colour to monochrome by
' changing the passed objects in place. CAuthSetting.UpdateItem handles the server-side limits,
' the no-authentication print setting and the public user's limits. CTrack and CUser walk their
' collections and rewrite EnableCopy2, EnablePrint2 and EnablePrintSend2 on each track's or user's
' function limit through CCommon.ConvertFunctionLimitForMonochrom. Each collection walker reads
' oAppOption.BulkFunctionConvertBluckOnlyIsTrue once per element and passes it on as bBlackToAll.
' That flag decides whether "BlackOnly" becomes "All" or "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.AllToMonochrom.Common

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' Unity to Unity
    ''' ユーザ認証項目をカラーからモノクロへ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        'インスタンスメンバー
        ' 機能：ユーザ認証項目をカラーからモノクロへ変更する機能

        ''' <summary>
        ''' ユーザ認証項目をカラーからモノクロへ変更する
        ''' </summary>
        ''' <param name="source">認証設定</param>
        ''' <param name="oAppOption">AppOption設定</param>
        Public Shared Sub UpdateItem(ByVal source As Device.UserAuth.CAuthSetting, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)

            ' For the server-side limits the string values are left as they are. Only the matching
            ' Is* Boolean is forced True when the string equals "BlackOnly" exactly, and a value
            ' already True is never reset.
            If (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If

            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If

            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If

            ' The no-authentication print setting follows the same rule: "BlackOnly" sets
            ' IsNoAuthPrintOn True, and any other value leaves it untouched.
            If (source.CommonMode.NoAuthPrintOn = "BlackOnly") Then
                source.CommonMode.IsNoAuthPrintOn = True
            End If

            'オプションの設定に従って変換する
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            ' Unlike the server-side fields above, these public-user strings are replaced. With
            ' the option True, "BlackOnly" becomes "All"; with it False, it becomes "Off"; "All"
            ' and "Off" stay as they are.
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

        End Sub
    End Class

    ' 機能：ICカードトラック情報（Id, Password含む）をカラーからモノクロへ変更するクラス
    ''' <summary>
    ''' ICカードトラック情報（Id, Password含む）をカラーからモノクロへ変更するクラス
    ''' </summary>
    Public Class CTrack


        ' インスタンスメンバー

        ''' <summary>
        ''' ICカードトラック情報（Id, Password含む）をカラーからモノクロへ変更する
        ''' </summary>
        ''' <param name="sourceList">トラック情報リスト</param>
        ''' <param name="oAppOption">AppOption設定</param>
        Public Shared Sub UpdateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)

            ' 全てのTrackに対しループ
            Dim objTrack As Device.UserAuth.CTrackInfo
            ' Each CTrackInfo is changed in place through its TrackSetting.FunctionLimit. The
            ' collection itself is not rebuilt, and an empty collection does nothing.
            For Each objTrack In sourceList

                ' 機能設定をループ
                UpdateTrack(objTrack, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

            Next

        End Sub

        ''' <summary>
        ''' ICカードトラック情報（Id, Password含む）をカラーからモノクロへ変更する
        ''' </summary>
        ''' <param name="target">トラック情報</param>
        ''' <param name="bBlackToAll">設定「Black Only の時に All へ変換」</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateTrack(ByVal target As Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
            ' EnableCopy2
            target.TrackSetting.FunctionLimit.EnableCopy2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)

            ' EnablePrint2
            target.TrackSetting.FunctionLimit.EnablePrint2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)

            ' EnablePrintSend2
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

    End Class

    ' 機能：ローカルユーザー情報（Id, Password）をカラーからモノクロへ変更するクラス
    ''' <summary>
    ''' ローカルユーザー情報（Id, Password）をカラーからモノクロへ変更するクラス
    ''' </summary>
    Public Class CUser


        ' インスタンスメンバー

        ''' <summary>
        ''' ローカルユーザー情報（Id, Password）をカラーからモノクロへ変更する
        ''' </summary>
        ''' <param name="sourceList">ローカルユーザー情報リスト</param>
        ''' <param name="oAppOption">AppOption設定</param>
        Public Shared Sub UpdateCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)

            ' 全てのUserに対しループ
            Dim objUser As Device.UserAuth.CUserInfo
            ' Each CUserInfo is changed in place through its AuthUserSetting.FunctionLimit with
            ' the same three-field conversion as the tracks, and an empty collection does nothing.
            For Each objUser In sourceList

                ' 機能設定をループ
                UpdateUser(objUser, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

            Next

        End Sub

        ''' <summary>
        ''' ローカルユーザー情報（Id, Password）をカラーからモノクロへ変更する
        ''' </summary>
        ''' <param name="target">ユーザー情報</param>
        ''' <param name="bBlackToAll">設定「Black Only の時に All へ変換」</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateUser(ByVal target As Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)
            ' EnableCopy2
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)

            ' EnablePrint2
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)

            ' EnablePrintSend2
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = _
                CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

    End Class

End Namespace
