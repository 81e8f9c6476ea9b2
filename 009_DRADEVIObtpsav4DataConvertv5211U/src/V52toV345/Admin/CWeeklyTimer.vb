' Copies weekly timer, lunch time and over time settings from one V5211 object into another of the
' same type, field by field. ConvertList builds a new setting for each source entry and returns
' them in a new collection. ConvertLunchTime and ConvertOverTime fill a destination that the
' caller supplies, creating one when it is Nothing. They return that same object, so the caller
' receives the result through both the ByRef argument and the return value.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace V52toV345.Admin
''' <summary>
''' コンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert a collection.
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        'Declare new collection to return.
        Dim returnList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
        ' Entries are added in source index order, so the result keeps the source order and
        ' length. An empty source yields an empty collection, while a Nothing source throws at
        ' Count.
        For i As Integer = 0 To sourceList.Count - 1
            Dim newItem As CWeeklyTimerSetting = New CWeeklyTimerSetting
            With newItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' Assigns into the OnTime object that newItem already holds rather than replacing
                ' it, so only these four fields are carried over from the source.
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

            returnList.Add(newItem)
        Next

        Return returnList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        ' Because dest is ByRef, a new instance created here is also written back into the
        ' caller's variable.
        If dest Is Nothing Then dest = New CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then dest = New COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied unchanged, with no conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
