' Converts administrator settings from V3.2 form to V2.3 form: IP address filtering, and the
' weekly timer with its lunch time and overtime adjustments. Each conversion chains the V4.1
' converter's V3.2-to-V3.0 step and its V3.0-to-V2.3 step, giving the first step Nothing and the
' caller's dest only to the second. The weekly timer methods differ from the IP filtering one.
' Between the hops they create an empty V2.3 object when dest is Nothing, and because dest is
' ByRef, the caller's variable then refers to that object.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V32toV23.Admin

    'IPアドレスフィルタリングの使用設定
    Public Class CIPFiltering

        'IPアドレスフィルタリング設定情報のV3.2形式オブジェクトからV2.3形式へ変換
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                                                                            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' dest goes to the second hop exactly as the caller passed it, Nothing included, while
            ' the first hop gets Nothing as its destination.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' V3.2 から V2.3 へ認証設定情報の型を変換
        ''' </summary>
        ''' <param name="sourceList">変換元の認証設定情報のIPアドレスフィルタリング設定情報リスト</param>
        ''' <returns>変換後の認証設定情報のIPアドレスフィルタリング設定情報リスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range list is converted through V3.0 with no destination argument at
            ' either hop, and the second hop's result is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function


    End Class

    'ウィークリータイマー設定
    Public Class CWeeklyTimer

        'ウィークリータイマー設定情報のV3.2形式オブジェクトからV2.3形式へ変換
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                             As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The V3.0 timer is produced first and kept in m_V30, so the destination check below
            ' runs between the two hops.
            Dim m_V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' When the caller passes Nothing, an empty V2.3 timer is created here. Because dest is
            ' ByRef, a caller variable that held Nothing refers to this new object after the call,
            ' unless the second hop assigns another one.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ' From this method the second hop is always given an existing V2.3 timer as dest,
            ' never Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(m_V30, dest)

        End Function

        ''' <summary>
        ''' ウィークリータイマー設定情報リストのV3.2形式オブジェクトを、V2.3形式のオブジェクトリストに移し変え
        ''' </summary>
        ''' <param name="sourceList">変換元のウィークリータイマー設定情報リスト</param>
        ''' <returns>変換後のウィークリータイマー設定情報リスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The timer setting collection takes no destination; the V3.0 list from the first hop
            ' is the second hop's only input.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

        End Function

        ''' <summary>
        ''' 昼休み時間調整設定情報のV3.2形式オブジェクトからV2.3形式へ変換
        ''' </summary>
        ''' <param name="source">変換元の昼休み時間調整設定情報</param>
        ''' <param name="dest">変換後の昼休み時間調整設定情報</param>
        ''' <returns>変換後の昼休み時間調整設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                                As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time uses the same order as ConvertItem: first the hop to V3.0, then a V2.3
            ' destination is ensured, then the second hop.
            Dim m_V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' A Nothing dest is replaced by a new CLunchTime, and the ByRef parameter passes that
            ' object back to the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(m_V30, dest)

        End Function

        ''' <summary>
        ''' オーバー時間調整設定情報のV3.2形式オブジェクトからV2.3形式へ変換
        ''' </summary>
        ''' <param name="source">変換元のオーバー時間調整設定情報</param>
        ''' <param name="dest">変換後のオーバー時間調整設定情報</param>
        ''' <returns>変換後のオーバー時間調整設定情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same order as ConvertLunchTime. The V3.0 result must exist
            ' before the second hop, which needs both it and dest.
            Dim m_V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' A new COverTime is made only when dest is Nothing; an existing dest is passed on as
            ' the same object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ' This method returns the second hop's result, not dest itself.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(m_V30, dest)

        End Function

    End Class

End Namespace
