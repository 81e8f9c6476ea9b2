' Works out the status text shown for one card type in the user editor. GetRegistered first
' collects, from each user in m_OriginalUserList registered with that type, the string form of its
' edit flag for the type, and notes whether those flags differ. Unless the card ID is "-", it then
' checks each user in m_EditUserList for a pending Add, Change or Delete on the same type. A
' pending edit gives a modify or delete resource string, chosen by whether the card ID is empty.
' Otherwise, differing original flags give "-", and matching ones give an entry or no-entry
' resource string. Both user lists are only read here.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Common.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.GUI.Dialog
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Parallel.BackgroundProcessing
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Storage.Storage
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.DevRegist
Imports DRADEVIO.bt.psa.v3.Librarys.SdkLib2
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.BulkUpdate.user

Namespace Wizard.user.editor

    Partial Public Class FUserEdit
        Inherits Form

#Region "Member"

#End Region


#Region "Private Method(Private)"

        ''' <summary>

        ''' Function to check whether exist Registered or key copy or delete

        ''' </summary>

        Private Function GetRegistered(ByVal sCardType As String, ByVal sCardId As String) As String
            ' Set to True when the collected original flags are not all equal; it stays False when
            ' zero or one flag was collected.
            Dim bIsSame As Boolean
            ' Set to True when any user in the edit list has Add, Change or Delete as its flag for
            ' sCardType; it is never reset, so one such user is enough.
            Dim bIsEdit As Boolean

            ' Holds the string form of each matching original user's flag, one entry per user, in
            ' list order.
            Dim li As New ArrayList
            For Each oUserInfo As CUserInfo In m_OriginalUserList
                ' A user whose registered type starts with "ExtraCardType" is included only when
                ' sCardType also starts with "ExtraCardType". Its flag for that type is then collected.
                If (oUserInfo.UserAuthData.CardType.Equals(sCardType) OrElse _
                    (oUserInfo.UserAuthData.CardType.StartsWith("ExtraCardType") AndAlso _
                     sCardType IsNot Nothing AndAlso sCardType.StartsWith("ExtraCardType"))) Then

                    ' The flag read is chosen by sCardType, not by the user's own CardType, so a
                    ' user registered as another ExtraCardType variant still contributes its
                    ' ExtraCardEditFlag when sCardType has that prefix.
                    Select Case sCardType
                        Case "Felica"
                            li.Add(oUserInfo.UserAuthData.FelicaEditFlag.ToString)
                        Case "Mifare"
                            li.Add(oUserInfo.UserAuthData.MifareEditFlag.ToString)
                        Case "Hid"
                            li.Add(oUserInfo.UserAuthData.HidEditFlag.ToString)
                        Case "Ssfc"
                            li.Add(oUserInfo.UserAuthData.SsfcEditFlag.ToString)
                        Case "FcfGeneral"
                            li.Add(oUserInfo.UserAuthData.Fcf_GenEditFlag.ToString)
                        Case "FcfCampus"
                            li.Add(oUserInfo.UserAuthData.Fcf_CamEditFlag.ToString)
                        Case "HidIClass"
                            li.Add(oUserInfo.UserAuthData.HidiClassEditFlag.ToString)
                        Case "FelicaPrivate"
                            li.Add(oUserInfo.UserAuthData.FelicaPrivateEditFlag.ToString)
                        Case "LegicPid"
                            li.Add(oUserInfo.UserAuthData.LegicPidEditFlag.ToString)
                        Case "MifarePid"
                            li.Add(oUserInfo.UserAuthData.MifarePidEditFlag.ToString)
                        Case "Multiple"
                            li.Add(oUserInfo.UserAuthData.MultipleEditFlag.ToString)
                        Case "Android"
                            li.Add(oUserInfo.UserAuthData.AndroidEditFlag.ToString)
                        Case Else
                            ' A type that matches no case and lacks the ExtraCardType prefix adds
                            ' nothing, so li stays empty and bIsSame stays False.
                            If sCardType IsNot Nothing AndAlso sCardType.StartsWith("ExtraCardType") Then
                                li.Add(oUserInfo.UserAuthData.ExtraCardEditFlag.ToString)
                            End If
                    End Select
                End If
            Next

            ' With fewer than two flags there is nothing to compare. Example: flags Add, Add,
            ' Change mismatch at the third entry and set bIsSame.
            If li.Count > 1 Then
                Dim sTemp As String = li.Item(0).ToString
                ' Comparing the first entry with itself is harmless; the loop does not stop at a
                ' mismatch, and later equal entries cannot clear the flag.
                For Each sGet As String In li
                    ' Equals compares the flags' string forms, so the comparison is by exact text.
                    If (sTemp.Equals(sGet) = False) Then
                        bIsSame = True
                    End If
                Next
            End If

            ' A card ID of exactly "-" skips the edit-list scan, so bIsEdit stays False and the
            ' result depends only on the original flags and the ID length.
            If (sCardId <> "-") Then
                ' Unlike the first loop, users here are not filtered by their CardType; each
                ' user's flag for sCardType is checked whatever type the user is registered with.
                For Each oUserInfo As CUserInfo In m_EditUserList
                    Select Case sCardType
                        Case "Felica"
                            If oUserInfo.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "Mifare"
                            If oUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "FcfGeneral"
                            If oUserInfo.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "FcfCampus"
                            If oUserInfo.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "Ssfc"
                            If oUserInfo.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "Hid"
                            If oUserInfo.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "HidIClass"
                            If oUserInfo.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "FelicaPrivate"
                            If oUserInfo.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "LegicPid"
                            If oUserInfo.UserAuthData.LegicPidEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.LegicPidEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.LegicPidEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "MifarePid"
                            If oUserInfo.UserAuthData.MifarePidEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.MifarePidEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.MifarePidEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "Multiple"
                            If oUserInfo.UserAuthData.MultipleEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.MultipleEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.MultipleEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case "Android"
                            If oUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Delete Then
                                bIsEdit = True
                            End If
                        Case Else
                            ' All ExtraCardType variants share ExtraCardEditFlag, so a pending
                            ' extra-card edit counts whatever suffix either side carries.
                            If sCardType IsNot Nothing AndAlso sCardType.StartsWith("ExtraCardType") Then
                                If oUserInfo.UserAuthData.ExtraCardEditFlag = CEnumDefine.EEditFlag.Add _
                                OrElse oUserInfo.UserAuthData.ExtraCardEditFlag = CEnumDefine.EEditFlag.Change _
                                OrElse oUserInfo.UserAuthData.ExtraCardEditFlag = CEnumDefine.EEditFlag.Delete Then
                                    bIsEdit = True
                                End If
                            End If
                    End Select
                Next
            End If

            ' A pending edit takes priority over the flag comparison: a non-empty ID reads as
            ' modified, an empty ID as deleted.
            If (bIsEdit = True) Then
                If (sCardId.Length > 0) Then
                    Return CResourceUtility.getResource("EditStatus_MODIFY")
                Else
                    Return CResourceUtility.getResource("EditStatus_DELETE")
                End If
            Else
                ' The literal "-" is returned when nothing is pending and the original users'
                ' flags for this type disagree.
                If (bIsSame = True) Then
                    Return "-"
                Else
                    ' Example: sCardId "-" with matching flags has length 1 and so returns the
                    ' entry resource; only an empty ID returns the no-entry resource.
                    If (sCardId.Length > 0) Then
                        Return CResourceUtility.getResource("EditStatus_ENTRY")
                    Else
                        Return CResourceUtility.getResource("EditStatus_NO_ENTRY")
                    End If
                End If
            End If
        End Function

#End Region

    End Class

End Namespace
