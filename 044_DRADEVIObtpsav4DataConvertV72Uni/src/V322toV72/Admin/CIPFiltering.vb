' Converts IP filtering settings from the Ver.3.x data objects to the unity schema, covering the
' allow part (Admission) and the deny part (Rejection). ConvertItem copies each part's enable flag
' and hands every address range to ConvertList, which builds a new range object from its Index,
' StartAddress and EndAddress. The two methods share no state; ConvertItem is the entry point and
' calls ConvertList once for each range.
Option Strict On
Option Explicit On

Imports svcSchema = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports unitySchema = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting

Namespace V322toV72.Admin

    '-------------------------------------------------------------------------
    ''' <summary>
    ''' P2で管理されている機器管理者情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
    ''' (8) IPフィルタリング範囲外モードの切替機能追加に伴う開発（NTS20071112999)
    ''' </history>
    '----------------------------------------------------------------------------
    Public Class CIPFiltering

        '---------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' IPフィルタリング設定情報(Ver.3.x)をユニティスキーマに変換する
        ''' </summary>
        ''' <param name="source">変換対象のIPフィルタリング情報(Ver.3.x)</param>
        ''' <param name="dest">変換後のIPフィルタリング情報(unityスキーマ)</param>
        ''' <returns>unityスキーマのIPフィルタリング情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (8) IPフィルタリング範囲外モードの切替機能追加に伴う開発（NTS20071112999)
        ''' </history>
        '--------------------------------------------------------------------------
        '--------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As svcSchema.Network.CIPFiltering, ByRef dest As unitySchema.Network.CIPFiltering) As unitySchema.Network.CIPFiltering

            Dim tmpItemLoopCounter As Integer = 0

            '引数destがNULLなら生成
            If dest Is Nothing Then
                ' Because dest is ByRef, a newly created object also reaches the caller's
                ' variable.
                dest = New unitySchema.Network.CIPFiltering
            End If

            ' Ranges are appended to the destination lists rather than replacing them, so a dest
            ' that already holds ranges ends up with its old ranges followed by the converted
            ' ones; pass Nothing or an empty dest to get exactly the source ranges. Admission,
            ' Rejection and their lists must already exist on dest.
            With dest
                '(allow)アドレス範囲
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the loop runs 0 To -1, so it does not execute and
                    ' only the enable flag is set; ranges keep the source order.
                    For tmpItemLoopCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(tmpItemLoopCounter)))
                    Next
                End With

                '(deny)アドレス範囲
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For tmpItemLoopCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(tmpItemLoopCounter)))
                    Next
                End With

            End With

            Return dest

        End Function


        '---------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' IPフィルタリング設定(Ver.3.x)の許諾/拒否アドレス範囲(FilteringAddressRange)を
        ''' ユニティスキーマのFilteringAddressRangeに変換する
        ''' </summary> 
        ''' <param name="source">変換対象のIPフィルタリング設定の許諾/拒否アドレス範囲(Ver.3.x)</param>
        ''' <returns>unityスキーマIPフィルタリング設定の許諾/拒否アドレス範囲</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (8) IPフィルタリング範囲外モードの切替機能追加に伴う開発（NTS20071112999)
        ''' </history>
        '--------------------------------------------------------------------------
        '--------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As svcSchema.Network.Parameter.CFilteringAddressRange) As unitySchema.Network.Parameter.CFilteringAddressRange

            ' A new range object is created on each call, and only the three members below are
            ' taken from the source.
            Dim dest As New unitySchema.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
