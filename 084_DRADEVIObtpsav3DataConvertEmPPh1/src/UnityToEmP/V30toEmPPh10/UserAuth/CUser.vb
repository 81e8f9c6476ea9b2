' Converts V30 users to EmPPh10. CreateCollection builds a new collection with one fresh target
' per source user, in source order. ConvertItem is also called by the V20 and V23 wrappers. It
' fills a given or new target from src.AuthUserSetting: identity and address, the linked track,
' function limits, and the total, mono and colour print limits with their counters set to "0". It
' finishes with the counter-clear request and the edit flag.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace UnityToEmP.V30toEmPPh10.UserAuth

    ''' <summary>
    ''' ユーザー変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' 変換処理リストコレクション作成
        ''' </summary>
        ''' <param name="srcList">変換元ユーザーコレクションV30</param>
        ''' <returns>変換先ユーザーコレクションEmPPh10</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection

            Dim dst As New DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection
            ' srcList must not be Nothing, because For Each over Nothing throws; an empty list
            ' yields an empty collection.
            For Each src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In srcList
                dst.Add(ConvertItem(src, Nothing))
            Next

            Return dst

        End Function

        ''' <summary>
        ''' ユーザー変換処理
        ''' </summary>
        ''' <param name="src">変換元ユーザーV30</param>
        ''' <param name="dst">変換先ユーザーEmPPh10</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dst As DataObjectEmPPh10.Device.UserAuth.CUserInfo) As DataObjectEmPPh10.Device.UserAuth.CUserInfo

            'DSTが無かったらつくる
            If (dst Is Nothing) Then
                ' dst is ByVal, so a new object made here reaches the caller only through the
                ' return value. A supplied dst is filled in place and keeps any field not assigned
                ' below.
                dst = New DataObjectEmPPh10.Device.UserAuth.CUserInfo
            End If

            With dst
                .ID = src.AuthUserSetting.AuthNo
                .Name = src.AuthUserSetting.UserName
                .Password = src.AuthUserSetting.Password
                .Address = src.AuthUserSetting.Address

                ' The linked track is stored as both an ID and a name, copied exactly as given
                ' from the user setting.
                .TrackID = src.AuthUserSetting.TrackID
                .TrackName = src.AuthUserSetting.TrackName

                With .FunctionLimit
                    .IsEnableCopy = src.AuthUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableScan = src.AuthUserSetting.FunctionLimit.IsEnableScan
                    .IsEnableFaxSend = src.AuthUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = src.AuthUserSetting.FunctionLimit.IsEnableBox
                    .IsEnablePrint = src.AuthUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnablePrintSend = src.AuthUserSetting.FunctionLimit.IsEnablePrintSend
                    ' The colour print, mono print and colour send permissions come from the
                    ' IsPrint and IsSend flags of separate limit groups. Each colour or mono flag
                    ' therefore shares a source group with the limits copied below.
                    .IsEnableColorPrint = src.AuthUserSetting.ColorPrint.IsPrint
                    .IsEnableBwPrint = src.AuthUserSetting.BwPrint.IsPrint
                    .IsEnableColorSend = src.AuthUserSetting.ColorSend.IsSend
                End With

                'トータルPrint
                With .TotalPrint
                    .IsLimitOn = src.AuthUserSetting.TotalPrint.IsLimitOn
                    .Limit = src.AuthUserSetting.TotalPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                'ＢｗPrint
                With .BwPrint
                    .IsLimitOn = src.AuthUserSetting.BwPrint.IsLimitOn
                    .Limit = src.AuthUserSetting.BwPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = src.AuthUserSetting.ColorPrint.IsLimitOn
                    .Limit = src.AuthUserSetting.ColorPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                ' The edit flag below is mapped through CCommon.GetEditFlag, so a V30 value with
                ' no matching Case there becomes the enumeration's zero value.
                .IsExecuteCounterClear = CType(src.IsExecuteCounterClear, Boolean)

                '編集状況
                .EditFlag = Common.CCommon.GetEditFlag(src.EditFlag)

            End With

            Return dst

        End Function

    End Class

End Namespace
