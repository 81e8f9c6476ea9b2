' Helpers for the user authentication setting: edit and error queries, combo item lists built from
' localized resources, validation, a change check against an original copy, and an in-place
' normalization of the NTLM domain. Validator chains the shared Define.Validater field checks with
' SecurityValidator. SecurityValidator runs only under a high security level and returns parallel
' arrays that name each forbidden option with its error resource key. DoChangeAuthSetting compares
' two settings objects part by part.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace Utility

    Public Class CAuthSetting

        Public Shared Function IsEdited(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthSetting.IsEdited
        End Function

        Public Shared Function IsError(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthSetting.IsError
        End Function
        ''' <summary>
        ''' True only for the UserAuthAndTrack simple mode; every other mode value gives False.
        ''' </summary>
        Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DataObjectV34.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Returns True only when both the field checks and the security checks pass. A field
        ''' failure fills strErrorResource and skips the security checks. A security failure leaves
        ''' strErrorResource empty, reports through the two arrays and sets EditFlag to OnError.
        ''' </summary>
        Public Shared Function Validator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity, ByRef strErrorResource As String, ByRef strSecurityErrorResourceList As String(), ByRef objSecurityErrorItemList As Define.Constant.Fixed.AUTH_SETTING()) As Boolean
            strErrorResource = ""

            If Define.Validater.Execute(objAuthSetting) = False Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            If SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) = False Then
                objAuthSetting.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Each item pairs a fixed key string with display text looked up from resources, returned
        ''' in the order added.
        ''' </summary>
        Public Shared Function GetLimitActionItemList() As ArrayList
            Dim objItemList As New ArrayList

            With objItemList
                .Add(New v2.Library.Combo.CComboBoxListItem("Passing", Library.CResource.GetResource("LimitAction_Passing", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("NoPassing", Library.CResource.GetResource("LimitAction_NoPassing", "", "")))
            End With

            Return objItemList
        End Function
        Public Shared Function GetAuthTypeItemList() As ArrayList
            Dim objItemList As New ArrayList

            With objItemList
                .Add(New v2.Library.Combo.CComboBoxListItem("Device", Library.CResource.GetResource("AuthType_Device", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Server", Library.CResource.GetResource("AuthType_Server", "", "")))
            End With

            Return objItemList
        End Function

        ''' <summary>
        ''' Three server types, in the order ActiveDirectory, Ntlm, Nds.
        ''' </summary>
        Public Shared Function GetServerTypeItemList() As ArrayList
            Dim objItemList As New ArrayList

            With objItemList
                .Add(New v2.Library.Combo.CComboBoxListItem("ActiveDirectory", Library.CResource.GetResource("ServerType_ActiveDirectory", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Ntlm", Library.CResource.GetResource("ServerType_Ntlm", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Nds", Library.CResource.GetResource("ServerType_Nds", "", "")))
            End With

            Return objItemList
        End Function

        ''' <summary>
        ''' Under a security level that is not high it returns True at once and leaves both arrays
        ''' exactly as the caller passed them. Otherwise each forbidden option that is turned on
        ''' appends one entry to both arrays at the same index, in the fixed order no-auth print,
        ''' user list, public user. Example: with the user list and public user on, both arrays get
        ''' length 2, holding AuthMode_ListOn and AuthMode_PublicUser with their keys.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity, ByRef strErrorResource As String(), ByRef objErrorItem As Define.Constant.Fixed.AUTH_SETTING()) As Boolean
            If objSecurity.IsSerurityLevelHigh = False Then Return True

            Dim i As Integer = 0

            'パラメータ追加の場合、下にコピーして項目を追加し、インデックス番号を1つ増やす(0,1,2,3,4,…)
            If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
                ' ReDim Preserve grows each array to i plus one slots while keeping the earlier
                ' entries, so objErrorItem and strErrorResource stay the same length.
                ReDim Preserve objErrorItem(i)
                ReDim Preserve strErrorResource(i)
                objErrorItem(i) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
                strErrorResource(i) = "Error_SecurityMode_BanNoAuthPrint"
                i = i + 1
            End If

            If objAuthSetting.AuthMode.IsListOn Then
                ReDim Preserve objErrorItem(i)
                ReDim Preserve strErrorResource(i)
                objErrorItem(i) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
                strErrorResource(i) = "Error_SecurityMode_BanUserListOn"
                i = i + 1
            End If

            If objAuthSetting.AuthMode.IsPublicUser Then
                ReDim Preserve objErrorItem(i)
                ReDim Preserve strErrorResource(i)
                objErrorItem(i) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
                strErrorResource(i) = "Error_SecurityMode_BanPublicUser"
                i = i + 1
            End If

            ' i counts the appended violations, so any entry means failure.
            If i > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' 設定内容から必要な情報を取り出して、更新を行う
        ''' </summary>
        ''' <param name="oAuthSetting"></param>
        ''' <remarks>デバイスへの設定前に実施する必要がある場合、ここに処理を記述する</remarks>
        Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting)
            ' Overwrites NtlmDomain on the passed object with the CStringUtil.ConvertToUpper
            ' result.
            oAuthSetting.AuthMode.ServerSetting.NtlmDomain = CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
        End Sub

        ''' <summary>
        ''' Unlike CAuthServerSetting.IsEdited, the default server flag is not consulted, and Or
        ''' evaluates both operands.
        ''' </summary>
        Public Shared Function IsEditedServerSetting(ByVal objServerSetting As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As Boolean
            Return objServerSetting.AuthenticationServerInfoList.IsEdited Or _
            objServerSetting.FunctionLimit.IsModified
        End Function

        ''' <summary>
        ''' Only the server list's error state is consulted; the function limit is not.
        ''' </summary>
        Public Shared Function IsErrorServerSetting(ByVal objServerSetting As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As Boolean
            Return objServerSetting.AuthenticationServerInfoList.IsError
        End Function

        ''' <summary>
        ''' Returns True at the first part that differs, checked as CommonMode, AuthMode, then
        ''' TrackMode, each compared with Equals. PublicUserSetting is compared only when the target
        ''' has public user on, so with it off a changed PublicUserSetting alone returns False.
        ''' </summary>
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting, ByVal objOriginalAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean
            With objTargetAuthSetting

                If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                    Return True
                End If

                If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                    Return True
                End If

                If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                    Return True
                End If

                If .AuthMode.IsPublicUser = True Then
                    If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                        Return True
                    End If
                End If
            End With

            Return False

        End Function
    End Class
End Namespace
