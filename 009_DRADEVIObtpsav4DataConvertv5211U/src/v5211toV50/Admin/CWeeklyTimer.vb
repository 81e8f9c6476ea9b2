' Copies V5211 administrator timer settings into V50 objects: a weekly timer collection, a lunch
' time setting and an overtime setting. Each function only reads its source and writes into the
' V50 object field by field, so the source is left unchanged. The functions share no state and can
' be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace v5211toV50.Admin
    ''' <summary>
    ''' DataObjectV5211 DataObjectV50間の相互変換を担うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Collectionを変換します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V5211.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The loop runs from 0 to Count - 1, so an empty source collection gives an empty V50
            ' collection, while a Nothing sourceList would fail on Count.
            Dim i As Integer = 0
            Dim dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim item As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


            For i = 0 To sourceList.Count - 1
                ' A new V50 setting is made for every source entry, so no two entries in the
                ' result share an object, and none shares one with the source.
                item = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are not created here; their fields are written into the
                    ' sub-objects that the new setting already holds.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                ' Items are added in source order, so entry i of the result always comes from
                ' entry i of the source.
                dest.Add(item)
            Next
            Return dest
        End Function


        ''' <summary>
        ''' LunchTimeを変換します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V5211.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' dest is ByRef. Passing Nothing creates a new object, which also reaches the caller
            ' through its variable. An existing object is filled in place and keeps any fields
            ' that are not copied below.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' OverTimeを変換します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V5211.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The ByRef rule is the same as in ConvertLunchTime, and the password and its enable
            ' flag are copied as given, with no change.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class
End Namespace
