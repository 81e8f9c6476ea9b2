' Checks a mail-receive SMTP setting object field by field against the matching fields of a
' definition object, by passing each value and its definition to chkDefineItem. Valids works in a
' fixed order: the top-level settings, then authentication with its per-user list and method
' flags, then the admission and rejection domain lists, and last DsnResult and MaxConnectCount.
' Each failure is recorded through setErrorItem, and the result is read from the shared
' Validater.ErrorLists, which Valids clears first. For each list, the element count is checked
' against the ArraySize definition before any element is looked at. The two Valid overloads check
' a single authentication entry or domain entry instead, stop at the first failing field and
' report it only through ErrorItem_MAIL_RECEIVE_SMTP.
Option Strict On
Option Explicit On 

Imports Define = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports Valid = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid
Imports DefObj = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports valid_check = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check.CommonCheck

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' All members are Shared and keep no state of their own; results go to Validater.ErrorLists or
    ''' to the unqualified ErrorArrayPoint and ErrorItem_MAIL_RECEIVE_SMTP, and the checks are
    ''' called through the valid_check alias of the base class.
    ''' </summary>
    Public Class MailReceiveSmtp
        Inherits Valid.Check.CommonCheck

        ''' <summary>
        ''' Valids runs every check instead of stopping at the first failure, so one call can record
        ''' several errors, and it returns True only when Validater.ErrorLists is still empty at the
        ''' end. Because that list is shared and cleared on entry, a caller must read the errors of
        ''' one call before calling Valids again.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Network.CMailReceiveSmtp _
                                      , ByVal objDefObject As DefObj.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
            'Validaterのエラー一覧をクリアする
            Validater.ErrorLists.Clear()

            ' Only the two kinds of list are tested for Nothing; objCheckObject, objDefObject and
            ' nested objects such as MailReceiveSmtpAuthentication, AuthenticationMethod and
            ' DomainFilter are read directly, so a missing one raises a NullReferenceException.
            With objCheckObject
                ' MailReceiveSmtpのチェック
                ' Enableのチェック
                If Not valid_check.chkDefineItem(.Enable, objDefObject.Enable) Then
                    ' There is no early return on failure; the remaining checks still run whatever
                    ' the outcome here.
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Enable)
                End If

                ' SslTypeのチェック
                If Not valid_check.chkDefineItem(.SslType, objDefObject.SslType) Then
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslType)
                End If

                ' Portのチェック
                If Not valid_check.chkDefineItem(.PortNo, objDefObject.PortNo) Then
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.PortNo)
                End If

                ' SslPortNoのチェック
                If Not valid_check.chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslPortNo)
                End If

                ' TimeOutのチェック
                If Not valid_check.chkDefineItem(.TimeOut, objDefObject.TimeOut) Then
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.TimeOut)
                End If

                ' Inside this block a leading dot refers to the authentication object, and inside
                ' the element With further down it refers to the list element, so .Index there is
                ' the element's own field.
                With .MailReceiveSmtpAuthentication
                    ' Authentication項目全体のType（on/off）
                    If Not valid_check.chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) Then
                        valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_Type)
                    End If
                    ' A missing list is treated as an empty one: the string "0" is checked against
                    ' the ArraySize definition and no element checks follow.
                    If .SmtpAuthSettingList Is Nothing Then
                        ' If the ArraySize definition does not accept "0", a missing list is
                        ' reported as a size error rather than skipped.
                        If Not valid_check.chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        End If
                    Else
                        Dim intCount As Integer = .SmtpAuthSettingList.Count
                        ' The count is converted to text before comparison, the same form as the
                        ' "0" used for a missing list; for example, three entries are checked as
                        ' "3".
                        If Not valid_check.chkDefineItem(intCount.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        Else
                            ' This loop is reached only when the count passed, so element errors
                            ' are reported only for a list whose size already meets the
                            ' definition. An empty list gives 0 To -1, so the body never runs.
                            For indexSmtpAuthSetting As Integer = 0 To .SmtpAuthSettingList.Count - 1
                                ' CType raises an InvalidCastException if an element is not a
                                ' CMailReceiveSmtpAuthSetting, and that exception ends Valids
                                ' without a result.
                                With CType(.SmtpAuthSettingList.Item(indexSmtpAuthSetting), DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting)
                                    If Not valid_check.chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                                        ' ErrorArrayPoint takes the zero-based loop position of
                                        ' the failing element and is set before setErrorItem is
                                        ' called; for the second element it is 1. Index and Entry
                                        ' are checked for every element independently of each
                                        ' other.
                                        ErrorArrayPoint = indexSmtpAuthSetting
                                        valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                    End If

                                    ' Auth項目個別のEntryのチェック
                                    If Not valid_check.chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                                        ErrorArrayPoint = indexSmtpAuthSetting
                                        valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                    ' User and Password are checked only when Entry passed and
                                    ' IsEntry is True, so an element whose Entry failed, or which
                                    ' is not in use, gets no User or Password errors.
                                    ElseIf .IsEntry Then
                                        ' Auth項目個別のUserのチェック
                                        If Not valid_check.chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                                            ErrorArrayPoint = indexSmtpAuthSetting
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                        End If

                                        ' Auth項目個別のPasswordのチェック
                                        If Not valid_check.chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                                            ErrorArrayPoint = indexSmtpAuthSetting
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                        End If
                                    End If
                                End With
                            Next
                        End If
                    End If
                    ' Authentication項目全体のAuthenticationMethodのチェック
                    With .AuthenticationMethod
                        ' login
                        If Not valid_check.chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) Then
                            ' This check and the three flag checks after it run whatever the
                            ' outcome of the list checks above.
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                        End If

                        ' plain
                        If Not valid_check.chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                        End If

                        ' cram-md5
                        If Not valid_check.chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                        End If

                        ' digest-md5
                        If Not valid_check.chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                        End If
                    End With
                End With

                ' The admission and rejection blocks follow the same shape as the authentication
                ' list: Enable first, then the size check, then per-element checks only if the
                ' size passed. Each half uses its own definitions and its own error constants.
                With .DomainFilter
                    ' AdmissionDomain
                    With .AdmissionDomain
                        ' Enableのチェック
                        If Not valid_check.chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                        End If

                        ' As with the authentication list, a missing domain list is checked as "0"
                        ' against ArraySize and has no elements to check.
                        If .DomainInfoList Is Nothing Then
                            If Not valid_check.chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            Dim intCount As Integer = .DomainInfoList.Count
                            If Not valid_check.chkDefineItem(intCount.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            Else

                                ' The loop runs only after the count passed; an empty list runs
                                ' zero times.
                                For indexDomainInfo As Integer = 0 To .DomainInfoList.Count - 1
                                    With CType(.DomainInfoList.Item(indexDomainInfo), DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo)
                                        If Not valid_check.chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ' The position is within the admission list alone; the
                                            ' rejection list counts again from 0 and uses
                                            ' different error constants.
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        ' Entryのチェック
                                        If Not valid_check.chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ' Unlike the authentication loop, Index, Entry and
                                            ' Domain are all checked for every element, with no
                                            ' dependency on Entry or an in-use flag.
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        ' Domainのチェック
                                        If Not valid_check.chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With

                    ' RejectionDomain
                    With .RejectionDomain
                        ' Enableのチェック
                        If Not valid_check.chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) Then
                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                        End If

                        ' The rules are the same as for the admission list but use the
                        ' RejectionDomain definitions: a missing list is checked as "0", and
                        ' elements are checked only after the count passes.
                        If .DomainInfoList Is Nothing Then
                            If Not valid_check.chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            Dim intCount As Integer = .DomainInfoList.Count
                            If Not valid_check.chkDefineItem(intCount.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            Else

                                For indexDomainInfo As Integer = 0 To .DomainInfoList.Count - 1
                                    ' A wrong element type raises an InvalidCastException here,
                                    ' just as in the other two loops.
                                    With CType(.DomainInfoList.Item(indexDomainInfo), DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo)
                                        If Not valid_check.chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        ' Entryのチェック
                                        If Not valid_check.chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        ' Domainのチェック
                                        If Not valid_check.chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = indexDomainInfo
                                            valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End With

                ' DsnResultのチェック
                If Not valid_check.chkDefineItem(.DsnResult, objDefObject.DsnResult) Then
                    ' DsnResult and MaxConnectCount are checked last. Calls here do not set
                    ' ErrorArrayPoint, so it keeps whatever value the last failing list element
                    ' gave it.
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DsnResult)
                End If

                ' MaxConnectコンテのチェック
                If Not valid_check.chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) Then
                    valid_check.setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.MaxConnectCount)
                End If
            End With

            ' エラーが存在する場合
            If Validater.ErrorLists.Count > 0 Then
                ' The return value is read from Validater.ErrorLists rather than tracked in a
                ' local flag.
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Checks one authentication entry on its own, in the order Index, Entry, User, Password,
        ''' and stops at the first failing field. It does not clear Validater.ErrorLists, call
        ''' setErrorItem or set ErrorArrayPoint. User and Password are checked whatever Entry or
        ''' IsEntry hold, unlike the loop in Valids.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting _
                                      , ByVal objDefObject As DefObj.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
            ' Fields are read from the single element passed in, not from a list, so no position
            ' is recorded.
            With objCheckObject
                ' Indexのチェック
                If Not valid_check.chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                    ' Returning here means later fields are never checked; for example, a bad
                    ' Index hides a bad Password.
                    Return False
                End If

                ' Entryのチェック
                If Not valid_check.chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                    Return False
                End If

                ' Userのチェック
                If Not valid_check.chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                    Return False
                End If

                ' Passwordのチェック
                If Not valid_check.chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                    Return False
                End If
            End With

            ' On success ErrorItem_MAIL_RECEIVE_SMTP is left as it was, so its value is meaningful
            ' only after a False return.
            Return True
        End Function

        ''' <summary>
        ''' Checks one domain entry in the order Index, Entry, Domain and stops at the first
        ''' failure. It always uses the AdmissionDomain definitions and error constants, so an
        ''' element from the rejection list is judged and reported with those too.
        ''' </summary>
        Public Shared Function Valid(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo _
                                      , ByVal objDefObject As DefObj.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
            ' AdmissionDomain / RejectionDomain
            With objCheckObject
                ' Indexのチェック
                If Not valid_check.chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                    ' A False here leaves Entry and Domain unchecked.
                    Return False
                End If

                ' Entryのチェック
                If Not valid_check.chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                    Return False
                End If

                ' Domainのチェック
                If Not valid_check.chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                    Return False
                End If
            End With

            ' This is reached only when all three fields pass; ErrorItem_MAIL_RECEIVE_SMTP is not
            ' reset.
            Return True
        End Function

    End Class
End Namespace
