' Converts a V30 track collection to EmPPh10, with one fresh target track per source track, kept
' in the same order. The private ConvertItem copies the ID, password, print limits and colour and
' mono permissions. It picks the name field by the authentication type the caller passes, sets
' each counter to "0", and maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace UnityToEmP.V30toEmPPh10.UserAuth

    ''' <summary>
    ''' トラック変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' 変換処理リストコレクション作成
        ''' </summary>
        ''' <param name="srcList">変換元トラックコレクションV30</param>
        ''' <param name="strMyAuthType"></param>
        ''' <returns>変換先トラックコレクションEmPPh10</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal strMyAuthType As String) As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection

            Dim dst As New DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection
            ' srcList must not be Nothing, because For Each over Nothing throws; an empty list
            ' gives an empty collection. Passing Nothing as dst gives each track its own new
            ' object.
            For Each src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In srcList
                dst.Add(ConvertItem(src, Nothing, strMyAuthType))
            Next

            Return dst

        End Function

        ''' <summary>
        ''' トラック変換処理
        ''' </summary>
        ''' <param name="src">変換元トラックV30</param>
        ''' <param name="dst">変換先トラックEmPPh10</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dst As DataObjectEmPPh10.Device.UserAuth.CTrackInfo, ByVal strMyAuthType As String) As DataObjectEmPPh10.Device.UserAuth.CTrackInfo

            'DSTが無かったらつくる
            If (dst Is Nothing) Then
                dst = New DataObjectEmPPh10.Device.UserAuth.CTrackInfo
            End If

            With dst
                .ID = src.TrackSetting.TrackID

                ' The comparison is exact and case-sensitive. With "Pass", a track whose TrackName
                ' is "Sales" and whose TrackInfo is "1234" gets Name "1234"; with "Name&Pass" or
                ' Nothing, it gets "Sales".
                If strMyAuthType = "Pass" Then
                    .Name = src.TrackSetting.TrackInfo
                Else
                    .Name = src.TrackSetting.TrackName
                End If

                .Password = src.TrackSetting.TrackPassword

                With .FunctionLimit
                    '機能制限(AuthSettingより)
                    .IsEnableColorPrint = src.TrackSetting.ColorPrint.IsPrint
                    .IsEnableBwPrint = src.TrackSetting.BwPrint.IsPrint
                End With

                'トータルPrint
                With .TotalPrint
                    .IsLimitOn = src.TrackSetting.TotalPrint.IsLimitOn
                    .Limit = src.TrackSetting.TotalPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                'ＢｗPrint
                With .BwPrint
                    .IsLimitOn = src.TrackSetting.BwPrint.IsLimitOn
                    .Limit = src.TrackSetting.BwPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = src.TrackSetting.ColorPrint.IsLimitOn
                    .Limit = src.TrackSetting.ColorPrint.Limit
                    .Counter = "0" 'VM から転送していいものではなさそうなので「0」で統一
                End With

                ' The counter-clear request is passed through CType to Boolean. The edit flag that
                ' follows goes through CCommon, so a V30 value with no matching Case there becomes
                ' the enumeration's zero value.
                .IsExecuteCounterClear = CType(src.IsExecuteCounterClear, Boolean)

                '編集状況
                .EditFlag = Common.CCommon.GetEditFlag(src.EditFlag)

            End With

            Return dst

        End Function

    End Class

End Namespace
