' Converts user entries from a CUserInfoCollection into TigrisUserInfo records. It can either
' build a new CUserDataCollection or overwrite free entries of an existing one. CreateCollection
' and MoveCollection both pass only users flagged Registered, Appended or Modified to ConvertItem.
' ConvertItem resets a target record, copies the name, password and address, and sets track data
' when a track collection is given. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Common.CEnumDefine
Imports TigrisUserInfo = DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.Auth.Data.Info.CUserInfo

Namespace V40ToThm3Ph10.Auth
    Public Class CUser

#Region "Create / Update"

        ''' <summary>
        ''' Skips users with any other flag, so an empty input or one with no such users returns an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal objUnityUserCollection As CUserInfoCollection, ByVal objTigrisTrackCollection As CTrackDataCollection) As CUserDataCollection

            Dim objTigrisCollection As New CUserDataCollection

            For Each objUnityUser As CUserInfo In objUnityUserCollection

                ' A fresh record is made on each pass so that every added item is a separate
                ' object.
                Dim objCreateData As New TigrisUserInfo
                Select Case objUnityUser.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                        objTigrisCollection.Add(ConvertItem(objUnityUser, objCreateData, objTigrisTrackCollection))
                    Case Else
                End Select
            Next

            Return objTigrisCollection

        End Function

        ''' <summary>
        ''' Overwrites pending entries at or after intStartIndex with converted users and returns
        ''' how many were overwritten. For example, with a start of 2 and Appended or NotRegistered flags at 3
        ''' and 5, the first two convertible users go to entries 3 and 5.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal objUnityUserCollection As CUserInfoCollection, ByVal objTigrisUserCollection As CUserDataCollection, ByVal intStartIndex As Integer, ByVal objTigrisTrackCollection As CTrackDataCollection) As Integer

            Dim intTarget As Integer
            Dim intMoveTargetCount As Integer = 0
            Dim intTargetArray() As Integer
            ' Counts the users written so far and indexes intTargetArray, so it also serves as the
            ' return value.
            Dim intObjumaIndex As Integer = 0

            With objTigrisUserCollection
                ' A start index at or past Count skips all work, and 0 is returned.
                If (intStartIndex < .Count) Then
                    For intTarget = intStartIndex To .Count - 1
                        Select Case .Item(intTarget).EditFlag
                            Case EDirtyFlag.Appended, EDirtyFlag.NotRegistered
                                ' Grows the array by one for each match, so target indices stay in
                                ' ascending collection order.
                                ReDim Preserve intTargetArray(intMoveTargetCount)
                                intTargetArray(intMoveTargetCount) = intTarget
                                intMoveTargetCount += 1

                        End Select
                    Next

                    ' With no Appended or NotRegistered entries, intTargetArray stays unallocated, so this
                    ' check must come before it is read.
                    If (intMoveTargetCount > 0) Then

                        For Each objUnityUser As CUserInfo In objUnityUserCollection

                            With objUnityUser
                                Select Case objUnityUser.EditFlag
                                    Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified

                                        ' Once every recorded slot has been filled, the remaining
                                        ' convertible users are ignored.
                                        If (intObjumaIndex >= intMoveTargetCount) Then Exit For
                                        ' ConvertItem changes the existing collection entry in
                                        ' place, so its return value is not needed here.
                                        ConvertItem(objUnityUser, objTigrisUserCollection.Item(intTargetArray(intObjumaIndex)), objTigrisTrackCollection)

                                        intObjumaIndex += 1

                                    Case Else
                                End Select
                            End With

                        Next
                    End If

                End If

            End With

            ' Returns 0 when there are no free slots or no convertible users.
            Return intObjumaIndex

        End Function

        ''' <summary>
        ''' Fills and returns the same record it is given, so callers may use either the argument or
        ''' the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal objUnityUser As CUserInfo, ByRef objTigrisUser As TigrisUserInfo, ByVal objTigrisTrackCollection As CTrackDataCollection) As TigrisUserInfo

            With objTigrisUser

                ' SetDefault runs first, so any field not assigned below keeps whatever SetDefault
                ' leaves in it.
                .SetDefault()

                ' An empty (NotRegistered) slot becomes Appended and an Appended one stays so. Other flags are left
                ' unchanged.
                Select Case .EditFlag
                    Case (EDirtyFlag.NotRegistered)
                        .EditFlag = EDirtyFlag.Appended
                    Case (EDirtyFlag.Appended)
                        .EditFlag = EDirtyFlag.Appended
                End Select

                ' The setting's Address field maps to EMail.
                .UserName = objUnityUser.AuthUserSetting.UserName
                .UserPassword = objUnityUser.AuthUserSetting.Password
                .EMail = objUnityUser.AuthUserSetting.Address

                ' With no track collection, track fields are not looked up and stay as SetDefault
                ' left them.
                If Not (objTigrisTrackCollection Is Nothing) Then
                    ' Both branches return the same record, so the result of SetTrackInfo does not
                    ' change what the caller gets.
                    If (Global.DRADEVIO.bt.psa.v2.Thm3Ph10DataConvert.Common.Auth.CUser.SetTrackInfo(objUnityUser.AuthUserSetting.TrackName, objTigrisTrackCollection, objTigrisUser)) Then
                        Return objTigrisUser
                    Else
                        Return objTigrisUser
                    End If
                End If

            End With

            Return objTigrisUser

        End Function

#End Region

    End Class

End Namespace
