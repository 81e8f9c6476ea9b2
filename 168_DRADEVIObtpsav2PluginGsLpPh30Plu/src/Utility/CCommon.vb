' Prepares and checks the authentication entries of a device's data in place.
' SettingDefaultCollection sets every user and track limit that IsNumeric rejects to "0".
' AllValidator flags live entries whose name was already seen, walking users and tracks separately
' with one name set that is cleared between the two passes.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine

Namespace Utility
    Public Class CCommon

        ''' <summary>
        ''' デバイスのデータをコレクションのデフォルト値で初期化する: a user's or track's limit that is
        ''' not a number (an empty entry's) becomes 0.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objDeviceData As DataObjectV23.Device.CDeviceData)
            ' Users get four limits defaulted and tracks three, because no box number limit is
            ' touched for tracks.
            For Each user As DataObjectV23.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                With user.AuthUserSetting
                    ' IsNumeric rejects an empty string, Nothing and text like "abc", so each of
                    ' these becomes "0"; a value such as "12" is left as it is.
                    If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                    If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                    If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"
                End With
            Next
            For Each track As DataObjectV23.Device.UserAuth.CTrackInfo In objDeviceData.Authentication.TrackCollection
                With track.TrackSetting
                    If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                    If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                    If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                End With
            Next
        End Sub

        ''' <summary>
        ''' 入力検証: a user or track whose name another entry already has is marked a duplicate.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objDeviceData As DataObjectV23.Device.CDeviceData, ByVal objDeviceInfo As DataObjectV23.CDevice)
            ' The default comparer is case-sensitive, so "Sato" and "sato" are both accepted. For
            ' users A, B, A only the third entry is flagged, and the first keeps its flag.
            Dim names As New HashSet(Of String)
            For Each user As DataObjectV23.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                ' AndAlso skips unregistered and deleted entries before Add, so they are never
                ' flagged and never reserve a name. A deleted "A" ahead of a live "A" leaves the
                ' live one unflagged.
                If IsEntry(user.EditFlag) AndAlso Not names.Add(user.AuthUserSetting.UserName) Then user.EditFlag = EEditFlag.OnErrorDuplicate
            Next
            ' Clearing the set lets a track share a name with a user without being flagged.
            names.Clear()
            For Each track As DataObjectV23.Device.UserAuth.CTrackInfo In objDeviceData.Authentication.TrackCollection
                If IsEntry(track.EditFlag) AndAlso Not names.Add(track.TrackSetting.TrackName) Then track.EditFlag = EEditFlag.OnErrorDuplicate
            Next
        End Sub

        Private Shared Function IsEntry(ByVal flag As EEditFlag) As Boolean
            Return flag <> EEditFlag.NotRegistered AndAlso flag <> EEditFlag.Deleted
        End Function

    End Class
End Namespace
