Imports InDataV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports InDataV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports OutDataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports ConvItemV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer
Imports ConvItemV30 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23.Admin.CWeeklyTimer
Imports OutDataV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports ConvItemV50 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V50toV30.Admin.CWeeklyTimer

Namespace V50toV20.Admin
    ''' <summary>
    ''' Class for external operation.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from Source CWeeklyTimer to Dest CWeeklyTimer
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Dest Data</param>
        ''' <returns>CWeeklyTimer after converted</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As OutDataV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As OutDataV20.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                          As OutDataV20.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Chains V5.0 to V3.0, V3.0 to V2.3 and V2.3 to V2.0. Both intermediates start as
            ' Nothing, so each step receives no earlier object.
            Dim tmpPrevVer1 As InDataV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmpPrevVer As InDataV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            '----Calling conversion functions
            'Update 20140528 Start
            ' 警告メッセージを抑止
            tmpPrevVer = ConvItemV50.ConvertItem(source, tmpPrevVer)
            tmpPrevVer1 = ConvItemV30.ConvertItem(tmpPrevVer, tmpPrevVer1)
            ' dest is created here rather than in the last step. This way the final converter
            ' always gets an object, and because dest is ByRef the caller's variable ends up
            ' holding it.
            If dest Is Nothing Then
                dest = New OutDataV20.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            ' The result is whatever the V2.3-to-V2.0 step returns.
            Return ConvItemV23.ConvertItem(tmpPrevVer1, dest)
            'Update 20140528 End
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from Source CWeeklyTimerSettingCollection to Dest CWeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="sourceList">Source Data</param>
        ''' <returns>CWeeklyTimerSettingCollection after converted</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As OutDataV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As OutDataV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpPrevVer As InDataV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The inner call runs first: V5.0 to V3.0, then V3.0 to V2.3. The V2.0 list is built
            ' by the final step and no caller object is filled.
            tmpPrevVer = ConvItemV30.ConvertList(ConvItemV50.ConvertList(sourceList))
            Return ConvItemV23.ConvertList(tmpPrevVer)
        End Function

        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from Source CLunchTime to Dest CLunchTime
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Dest Data</param>
        ''' <returns>Dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As OutDataV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As OutDataV20.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                               As OutDataV20.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same chain as ConvertItem: V5.0 to V3.0, then V2.3, then V2.0, with both
            ' intermediates starting as Nothing.
            Dim tmpPrevVer1 As InDataV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmpPrevVer As InDataV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            '----Calling conversion functions
            'Update 20140528 Start
            tmpPrevVer = ConvItemV50.ConvertLunchTime(source, tmpPrevVer)
            tmpPrevVer1 = ConvItemV30.ConvertLunchTime(tmpPrevVer, tmpPrevVer1)
            ' Created here so the last step always writes into an object the caller also holds
            ' through the ByRef dest.
            If dest Is Nothing Then
                dest = New OutDataV20.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            Return ConvItemV23.ConvertLunchTime(tmpPrevVer1, dest)
            'Update 20140528 End
        End Function


        '-------------------------------------------------------------------------------------------------
        ' Summary  : Convert collection Item from Source to Dest 
        '-------------------------------------------------------------------------------------------------   
        ''' <summary>
        ''' Convert from Source COverTime to Dest COverTime
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Dest Data</param>
        ''' <returns>Dest Data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As OutDataV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As OutDataV20.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                              As OutDataV20.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same chain as ConvertItem: V5.0 to V3.0, then V2.3, then V2.0, with both
            ' intermediates starting as Nothing.
            Dim tmpPrevVer1 As InDataV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmpPrevVer As InDataV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            '----Calling conversion functions
            'Update 20140528 Start
            tmpPrevVer = ConvItemV50.ConvertOverTime(source, tmpPrevVer)
            tmpPrevVer1 = ConvItemV30.ConvertOverTime(tmpPrevVer, tmpPrevVer1)

            ' Created here so the last step always writes into an object the caller also holds
            ' through the ByRef dest.
            If dest Is Nothing Then
                dest = New OutDataV20.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            Return ConvItemV23.ConvertOverTime(tmpPrevVer1, dest)
            'Update 20140528 End
        End Function

    End Class
End Namespace
