' Copies weekly timer, lunch time and overtime settings field by field into other objects of the
' same types, so the result does not share the source's top-level or on/off time objects.
' ConvertList builds a new collection. ConvertLunchTime and ConvertOverTime fill a destination the
' caller passes in, or create one when it is Nothing, and return that same object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Walks the source by index and appends one new setting per item, so order and count are
        ''' kept. An empty source gives an empty collection, and a Nothing source fails on Count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim dest As New CWeeklyTimerSettingCollection

            For intIndex = 0 To sourceList.Count - 1
                Dim objValue As New CWeeklyTimerSetting

                With objValue
                    .IsEnable = sourceList.Item(intIndex).IsEnable
                    .Week = sourceList.Item(intIndex).Week

                    ' The four time fields are written onto the new setting's own OnTime and
                    ' OffTime objects member by member, not by assigning the source's objects.
                    With .OnTime
                        .Enable = sourceList.Item(intIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(intIndex).OnTime.Hour
                        .Minute = sourceList.Item(intIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(intIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(intIndex).OffTime.Hour
                        .Minute = sourceList.Item(intIndex).OffTime.Minute
                    End With
                End With

                dest.Add(objValue)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new CLunchTime that the
        ''' caller's variable also sees. A non-Nothing dest is overwritten in place, and the same
        ''' reference is returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, _
                                                ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Follows the same fill-or-create pattern as ConvertLunchTime and copies the enable flag,
        ''' the password and the password enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, _
                                               ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
