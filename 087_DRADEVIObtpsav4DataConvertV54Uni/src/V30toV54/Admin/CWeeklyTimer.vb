Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device

Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V30toV54.Admin

    '------------------------------------------------------------------------------
    ''' <summary>
    '''  Collection Convert methods of the admin tool.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para>09.10.16 : Created.</para>
    ''' <para>09.11.13 : Do Convert Array by convert method.</para>
    ''' </history>
    '------------------------------------------------------------------------------
    Public Class CWeeklyTimer

#Region "Methods - Convert Method"
        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert items from previous version library to current version library.
        '''</summary>
        '''<param name="source">Original library source. (IN)</param>
        '''<param name="dest">Converted library source. (OUT)</param>
        '''<returns>Destination library source. (OUT)</returns>
        '''<histroy>
        '''<para>09.10.16 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As Src.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As Dst.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As Dst.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A passed-in destination is reused. Its timer list is always replaced, while
            ' LunchTime and OverTime are filled into their existing objects when present.
            If (dest Is Nothing) Then dest = New Dst.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable

                ' An empty source list gives a new empty collection, the same result ConvertList
                ' would return. Either way any list already on the destination is dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Dst.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is passed as dest, so an existing object is filled in
                ' place and a new one is created only when it is Nothing. The result is assigned
                ' back in both cases.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission has no Nothing check, so the destination must already hold a
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
#End Region

#Region "Methods - Convert list"
        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert List from previous version library to current version library.
        '''</summary>
        '''<param name="sourceList">Original list source. (IN)</param>
        '''<returns>Destination list. (OUT)</returns>
        '''<histroy>
        '''<para>09.10.16 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertList( _
            ByVal sourceList As Src.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As Dst.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            ' Every entry becomes a new setting in the same order as the source. Week,
            ' GmtDirection, Hour and Minute are copied unchanged, with no time-zone adjustment.
            Dim destList As New Dst.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For index = 0 To (sourceList.Count - 1)
                Dim element As New Dst.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With element
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    '' ON
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    '' OFF
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                destList.Add(element)
            Next
            Return destList
        End Function
#End Region

#Region "Methods - Each members"
        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert items from previous version library to current version library.
        '''</summary>
        '''<param name="source">Original library source. (IN)</param>
        '''<param name="dest">Converted library source. (OUT)</param>
        '''<returns>Destination library source. (OUT)</returns>
        '''<histroy>
        '''<para>09.10.16 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertLunchTime( _
            ByVal source As Src.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As Dst.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As Dst.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' With dest Nothing a new object is created. Otherwise its values are overwritten in
            ' place. OnTime and OffTime have no Nothing check and must already exist on the
            ' destination.
            If (dest Is Nothing) Then dest = New Dst.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                '' ON
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '' OFF
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function
        '-----------------------------------------------------------------------
        '''<summary>
        '''  Convert items from previous version library to current version library.
        '''</summary>
        '''<param name="source">Original library source. (IN)</param>
        '''<param name="dest">Converted library source. (OUT)</param>
        '''<returns>Destination library source. (OUT)</returns>
        '''<histroy>
        '''<para>09.10.16 : Created.</para>
        ''' </histroy>
        '-----------------------------------------------------------------------
        Public Shared Function ConvertOverTime( _
            ByVal source As Src.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As Dst.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As Dst.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Password and IsPasswordEnable are copied as they are, with no other change.
            If (dest Is Nothing) Then dest = New Dst.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
