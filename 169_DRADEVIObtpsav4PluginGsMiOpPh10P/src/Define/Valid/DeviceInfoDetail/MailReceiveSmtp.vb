' Checks a device's SMTP mail-receive settings against a matching definition object, field by
' field, with chkDefineItem deciding each comparison. Valids walks the whole structure: the
' top-level fields, SMTP authentication with its per-user list and method flags, the admission and
' rejection domain filters, and the trailing fields. It records every failing item through
' setErrorItem and returns True only when ErrorLists ends up empty. The two Valid overloads each
' check a single authentication entry or a single domain entry and stop at the first failure,
' leaving that item code in ErrorItem_MAIL_RECEIVE_SMTP instead of the list. The error state is
' reached from Shared methods, so it is shared between calls rather than held per instance.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check.CommonCheck

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Inherits CommonCheck for chkDefineItem, setErrorItem and the error-state members. Each check
    ''' pairs a value from the device data object with the same-named entry in the definition object
    ''' and reports a failure with a MAIL_RECEIVE_SMTP item code.
    ''' </summary>
    Public Class MailReceiveSmtp
        Inherits DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check.CommonCheck

        ''' <summary>入力値チェック
        ''' </summary>
        ''' <param name="objCheckObject">機器設定オブジェクト</param>
        ''' <param name="objDefObject">定義情報オブジェクト</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CMailReceiveSmtp, _
                                      ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

            ' Clearing first means entries left by an earlier call cannot make this call return
            ' False; ErrorArrayPoint is not reset here.
            ErrorLists.Clear()

            ' Every check below runs even after an earlier one fails, so one call can record
            ' several error items rather than just the first.
            With objCheckObject
                'Enable
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then
                    ' Top-level fields report through setErrorItem alone and do not set
                    ' ErrorArrayPoint, unlike the list elements further down.
                    setErrorItem(MAIL_RECEIVE_SMTP.Enable)
                End If
                'SslType
                If Not chkDefineItem(.SslType, objDefObject.SslType) Then
                    setErrorItem(MAIL_RECEIVE_SMTP.SslType)
                End If
                'PortNo
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then
                    setErrorItem(MAIL_RECEIVE_SMTP.PortNo)
                End If
                'SslPortNo
                If Not chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then
                    setErrorItem(MAIL_RECEIVE_SMTP.SslPortNo)
                End If
                'TimeOut
                If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then
                    setErrorItem(MAIL_RECEIVE_SMTP.TimeOut)
                End If

                'SMTP認証設定
                'Authentication
                With .MailReceiveSmtpAuthentication
                    'Type
                    If Not chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) Then
                        ' The type is read from AuthenticationType on the device object but from
                        ' Authentication.Type on the definition object.
                        setErrorItem(MAIL_RECEIVE_SMTP.Authentication_Type)
                    End If
                    'AuthSettingList
                    If .SmtpAuthSettingList Is Nothing Then
                        ' A missing list is treated as a count of zero: the literal "0" is
                        ' compared with the definition's ArraySize, the same string that
                        ' Count.ToString gives for an empty list.
                        If Not chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        End If
                    Else
                        ' The element count, as a string, is checked first, and the loop runs only
                        ' if that check passes. A list of the wrong length therefore yields one
                        ' ArraySize error and no per-element errors. Example: three entries give
                        ' "3", and the three elements are inspected only if chkDefineItem accepts
                        ' "3" against ArraySize.
                        If Not chkDefineItem(.SmtpAuthSettingList.Count.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        Else
                            For i As Integer = 0 To .SmtpAuthSettingList.Count - 1
                                With .SmtpAuthSettingList(i)
                                    'Index
                                    If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                                        ' ErrorArrayPoint is set to the element's zero-based
                                        ' position before each setErrorItem, so the recorded error
                                        ' can be tied to that element; a bad Index in the second
                                        ' entry sets it to 1.
                                        ErrorArrayPoint = i
                                        setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                    End If
                                    'Entry
                                    If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                    Else
                                        ' User and Password are inspected only when Entry passes
                                        ' its check and IsEntry is true, so a slot not marked as
                                        ' an entry is not checked for user or password, and a
                                        ' failing Entry skips both.
                                        If .IsEntry Then
                                            'User
                                            If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                                                ErrorArrayPoint = i
                                                setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                            End If
                                            'Password
                                            If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                                                ErrorArrayPoint = i
                                                setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                            End If
                                        End If
                                    End If
                                End With
                            Next
                        End If
                    End If
                    'AuthenticationMethod
                    With .AuthenticationMethod
                        'Login
                        If Not chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) Then
                            ' The four method flags are checked independently, each against its
                            ' own definition entry; a failing flag does not stop the others.
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                        End If
                        'Plain
                        If Not chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                        End If
                        'CramMd5
                        If Not chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                        End If
                        'DigestMd5
                        If Not chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                        End If
                    End With
                End With

                'ドメインフィルター設定
                'DomainFilter
                With .DomainFilter
                    'AdmissionDomain
                    With .AdmissionDomain
                        'Enable
                        If Not chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) Then
                            ' The admission and rejection filters go through the same steps, each
                            ' against its own branch of the definition object and with its own
                            ' error codes.
                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                        End If
                        'DomainInfoList
                        If .DomainInfoList Is Nothing Then
                            ' As with the authentication list, a missing domain list stands for
                            ' zero elements.
                            If Not chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            ' Element checks run only when the count passes, so a length mismatch
                            ' gives a single ArraySize error for this list.
                            If Not chkDefineItem(.DomainInfoList.Count.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            Else
                                For i As Integer = 0 To .DomainInfoList.Count - 1
                                    With .DomainInfoList(i)
                                        'Index
                                        If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ' Unlike authentication entries, Domain is checked for
                                            ' every element whatever the result of the Entry
                                            ' check.
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        'Entry
                                        If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        'Domain
                                        If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                    'RejectionDomain
                    With .RejectionDomain
                        'Enable
                        If Not chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) Then
                            ' Rejection-domain failures use their own codes, which keeps them
                            ' distinct from admission-domain failures among the recorded errors.
                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                        End If
                        'DomainInfoList
                        If .DomainInfoList Is Nothing Then
                            If Not chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            If Not chkDefineItem(.DomainInfoList.Count.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            Else
                                ' Loop positions again feed ErrorArrayPoint, so a position
                                ' recorded here refers to the rejection list.
                                For i As Integer = 0 To .DomainInfoList.Count - 1
                                    With .DomainInfoList(i)
                                        'Index
                                        If Not chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        'Entry
                                        If Not chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        'Domain
                                        If Not chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = i
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End With

                'DsnResult
                If Not chkDefineItem(.DsnResult, objDefObject.DsnResult) Then
                    ' DsnResult and MaxConnectCount are checked last but, like every other item,
                    ' whatever the outcome of the earlier checks.
                    setErrorItem(MAIL_RECEIVE_SMTP.DsnResult)
                End If
                'MaxConnectCount
                If Not chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) Then
                    setErrorItem(MAIL_RECEIVE_SMTP.MaxConnectCount)
                End If
            End With

            'グローバル変数にエラー項目がセットされていないかどうか判断し、処理を返す
            If ErrorLists.Count > 0 Then
                ' The result depends only on ErrorLists after all the checks; any recorded item
                ' makes the whole setting invalid.
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>入力値チェック(SMTP認証設定)
        ''' </summary>
        ''' <param name="objCheckObject">機器設定オブジェクト</param>
        ''' <param name="objDefObject">定義情報オブジェクト</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting, _
                                     ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

            ' Checks one authentication entry on its own. The first failing field ends the call
            ' with False, so at most one item code is left in ErrorItem_MAIL_RECEIVE_SMTP and
            ' later fields are not examined. ErrorLists and ErrorArrayPoint are not touched, and
            ' User and Password are checked whatever the entry's IsEntry value, unlike in Valids.
            With objCheckObject
                'Index
                If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                    ' The item code is stored in shared state, not returned, so a caller must read
                    ' ErrorItem_MAIL_RECEIVE_SMTP after a False result; on True it keeps whatever
                    ' value it already held.
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                    Return False
                End If
                'Entry
                If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                    Return False
                End If
                'User
                If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                    Return False
                End If
                'Password
                If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                    Return False
                End If
            End With

            ' Reached only when all four fields pass.
            Return True
        End Function

        ''' <summary>入力値チェック(ドメインフィルター設定)
        ''' </summary>
        ''' <param name="objCheckObject">機器設定オブジェクト</param>
        ''' <param name="objDefObject">定義情報オブジェクト</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Shared Function Valid(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo, _
                                     ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

            ' Checks one domain entry against the admission-domain definition entries only. No
            ' rejection-domain definition is consulted here, so any entry passed in is judged by
            ' those entries, and a failure is reported with an admission-domain code.
            With objCheckObject
                'Index
                If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                    ' The order Index, Entry, Domain decides which error is reported when several
                    ' fields are bad: an entry with a bad Index and a bad Domain reports only the
                    ' Index code.
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                    Return False
                End If
                'Entry
                If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                    Return False
                End If
                'Domain
                If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                    Return False
                End If
            End With

            ' True means all three fields passed; ErrorItem_MAIL_RECEIVE_SMTP is left unchanged.
            Return True
        End Function

    End Class

End Namespace
