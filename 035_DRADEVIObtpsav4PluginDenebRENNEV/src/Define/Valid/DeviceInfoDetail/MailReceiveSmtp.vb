' Checks a device's SMTP mail-receive settings against a definition object and reports which items
' fail. Valids walks the whole settings tree: scalar fields, the SMTP authentication list, the
' authentication-method flags and both domain-filter lists. It hands each value and its definition
' to chkDefineItem and records every failure through setErrorItem. The two Valid overloads each
' check one list element by itself and stop at the first failing field. They name that field in
' Validater.ErrorItem_MAIL_RECEIVE_SMTP instead of adding it to a list.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Constant

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' All members are Shared and the class declares no fields of its own. Every comparison goes
    ''' through chkDefineItem, which is called unqualified, so both how a value is judged and the
    ''' state shared between calls live outside these methods.
    ''' </summary>
    Public Class MailReceiveSmtp
        Inherits DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' Full check of one SMTP receive configuration, ordered like the numbered item comments.
        ''' No failing check stops the walk, so one call can report many items. The Boolean result
        ''' is only a summary, and the list of failing items is the real output. A null
        ''' objCheckObject, or any null nested group such as DomainFilter, is not guarded here; only
        ''' the three lists get a Nothing test.
        ''' </summary>
        Public Overloads Shared Function Valids(ByVal objCheckObject As Device.AdminSetting.Network.CMailReceiveSmtp, _
                                                ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

            ' Clearing first means the error list describes only this call, since every failure
            ' below is appended rather than replacing an earlier one.
            ErrorLists.Clear()

            ' The field groups are checked in a fixed order: scalars, Authentication,
            ' DomainFilter, then DsnResult and MaxConnectCount. The order of entries added to the
            ' error list follows this sequence.
            With objCheckObject
                '------------------------------------------
                '1.20.1 MailReceive_SMTP
                '------------------------------------------

                '1.20.1.1 Enable
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                    ' For top-level fields the error is recorded without setting ErrorArrayPoint,
                    ' because these values are not list elements.
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Enable)
                End If
                '1.20.1.2 SslType
                If chkDefineItem(.SslType, objDefObject.SslType) = False Then
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.SslType)
                End If
                '1.20.1.3 PortNo
                If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.PortNo)
                End If
                '1.20.1.4 SslportNo
                If chkDefineItem(.SslPortNo, objDefObject.SslPortNo) = False Then
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.SslPortNo)
                End If
                '1.20.1.5 TimeOut
                If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.TimeOut)
                End If

                '1.20.1.6 Authentication --------------------------------
                With .MailReceiveSmtpAuthentication
                    '1.20.1.6.1 Type
                    If chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) = False Then
                        ' The device object calls this field AuthenticationType, but its
                        ' definition is found under Authentication.Type, so the two trees do not
                        ' share every name.
                        setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_Type)
                    End If

                    '1.20.1.6.2 SmtpAuthSettingList ------------------------------
                    If .SmtpAuthSettingList Is Nothing Then
                        ' A missing list counts as an empty one: the literal "0" is checked
                        ' against the ArraySize definition. The list being Nothing therefore fails
                        ' or passes exactly as a zero-length list would.
                        If chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        End If
                    Else
                        ' The count is passed to chkDefineItem as text, so a list of 3 settings is
                        ' checked as "3" against the ArraySize definition, the same form as the
                        ' "0" used for a missing list.
                        Dim _Count As Integer = .SmtpAuthSettingList.Count

                        '16.20.1.6.2.1 ArraySize
                        If chkDefineItem(_Count.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                            ' When the size check fails, the element loop in the Else branch never
                            ' runs. The elements of a list with a rejected size get no checks and
                            ' no per-element errors.
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        Else
                            ' With Count = 0 the range 0 To -1 is empty and no element is checked.
                            ' With Count = 3 the indices run 0, 1 and 2.
                            For _index As Integer = 0 To .SmtpAuthSettingList.Count - 1
                                With .SmtpAuthSettingList(_index)
                                    '16.20.1.6.2.2.1 Index
                                    If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                                        ' The zero-based position of the failing element is stored
                                        ' just before setErrorItem, so each element-level error in
                                        ' this loop is raised with the position of that element.
                                        ' For the third entry, that position is 2.
                                        ErrorArrayPoint = _index
                                        setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                    End If
                                    '16.20.1.6.2.2.2 Entry
                                    If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                                        ErrorArrayPoint = _index
                                        setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                    Else
                                        ' User and Password are checked only when Entry itself
                                        ' passed and IsEntry is true. An unregistered slot, or one
                                        ' whose Entry value already failed, never reports user or
                                        ' password errors.
                                        If .IsEntry Then
                                            '16.20.1.6.2.2.3 User
                                            If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                                                ErrorArrayPoint = _index
                                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                            End If
                                            '16.20.1.6.2.2.4 Password
                                            If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                                                ErrorArrayPoint = _index
                                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                            End If
                                        End If
                                    End If
                                End With
                            Next
                        End If
                    End If

                    '1.20.1.6.3 AuthenticationMethod ----------------------------
                    With .AuthenticationMethod
                        '1.20.1.6.3.1 LoginUse
                        If chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) = False Then
                            ' The four method flags are independent: each is compared to its own
                            ' definition and recorded separately, so any mix of them can fail in
                            ' one call.
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                        End If
                        '1.20.1.6.3.2 PlainUse
                        If chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) = False Then
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                        End If
                        '1.20.1.6.3.3 CramMd5Use
                        If chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) = False Then
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                        End If
                        '1.20.1.6.3.4 DigestMd5Use
                        If chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) = False Then
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                        End If

                    End With
                End With

                '1.20.1.7 DomainFilter ---------------------------------
                With .DomainFilter
                    '1.20.1.7.1 AdmissionDomain ----------------------------
                    With .AdmissionDomain
                        '1.20.1.7.1.1 Eable
                        If chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) = False Then
                            ' Admission and rejection filters are handled the same way: an Enable
                            ' check, then a list handled like the authentication list. Only the
                            ' definition branch and the error constants differ.
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                        End If

                        '1.20.1.7.1.2 DomainInfoList -------------------------
                        If .DomainInfoList Is Nothing Then
                            ' As with the authentication list, a missing admission-domain list is
                            ' checked as "0" against the ArraySize definition.
                            If chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            Dim _Count As Integer = .DomainInfoList.Count
                            '1.20.1.7.1.2.1 ArraySize
                            If chkDefineItem(_Count.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            Else
                                ' Unlike the authentication loop, Index, Entry and Domain are all
                                ' checked for every element, with no registration gate. One
                                ' element can add up to three errors, all with the same
                                ' ErrorArrayPoint.
                                For _index As Integer = 0 To .DomainInfoList.Count - 1
                                    With .DomainInfoList(_index)
                                        '1.20.1.7.1.2.2.1 Index
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        '1.20.1.7.1.2.2.2 Entry
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        '1.20.1.7.1.2.2.3 Domain
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                            ' The device field Domain is matched against the
                                            ' definition's DomainName.
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                    '1.20.1.7.2 RejectionDomain ------------------------------
                    With .RejectionDomain
                        '1.20.1.7.2.1 Enable
                        If chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) = False Then
                            ' Rejection settings are checked against DomainFilter.RejectionDomain
                            ' definitions and raise the RejectionDomain error constants, so a
                            ' failure here is reported apart from the same failure in the
                            ' admission list.
                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                        End If

                        '1.20.1.7.2.2 DomainInfcoList ------------------------------
                        If .DomainInfoList Is Nothing Then
                            ' A missing rejection-domain list is checked as a zero-length list.
                            If chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            Dim _Count As Integer = .DomainInfoList.Count

                            '1.20.1.7.2.2.1 ArraySize
                            If chkDefineItem(_Count.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            Else
                                For _index As Integer = 0 To .DomainInfoList.Count - 1
                                    With .DomainInfoList(_index)
                                        '1.20.1.7.2.2.2.1 Index
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        '1.20.1.7.2.2.2.2 Entry
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        '1.20.1.7.2.2.2.3 Domain
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                            ErrorArrayPoint = _index
                                            setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End With

                '1.20.1.8 DsnResult
                If chkDefineItem(.DsnResult, objDefObject.DsnResult) = False Then
                    ' These last two scalars are checked after both domain lists, so their errors,
                    ' if any, come last in the error list.
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.DsnResult)
                End If

                '1.20.1.9 MaxConnectCount
                If chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) = False Then
                    setErrorItem(FIXED.MAIL_RECEIVE_SMTP.MaxConnectCount)
                End If
            End With
            ' The result comes from Validater.ErrorLists rather than the unqualified ErrorLists
            ' cleared at the start. False means at least one entry is present there when the walk
            ' ends.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Checks one authentication setting on its own against the same SmtpAuthSetting
        ''' definitions that Valids uses for list elements. The checks run in the order Index,
        ''' Entry, User, Password. Only the first failing field is reported, and no list or array
        ''' position is touched.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting, _
                                               ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
            With objCheckObject
                '--------------------------------------------
                ' AuthSetting チェック
                '--------------------------------------------
                If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                    ' The failing item is written to Validater.ErrorItem_MAIL_RECEIVE_SMTP and the
                    ' method returns at once. Later fields are not examined, so a setting with a
                    ' bad Index and a bad Password reports only Index.
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                    Return False
                End If
                If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                    Return False
                End If

                ' Unlike the list walk in Valids, User and Password are checked here whatever
                ' IsEntry holds. An unregistered setting can therefore fail here on fields that
                ' Valids would skip.
                If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                    Return False
                End If
                If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                    Return False
                End If

            End With
            ' True is returned only after all four fields pass, and the error item is left
            ' untouched in that case.
            Return True
        End Function

        ''' <summary>
        ''' Checks one domain entry against the AdmissionDomain definitions only, whatever filter
        ''' the entry belongs to. It is first-failure-only in the same way as the authentication
        ''' overload, and it writes to the same Validater.ErrorItem_MAIL_RECEIVE_SMTP field.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo, _
                                               ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
            With objCheckObject
                '--------------------------------------------
                ' DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo チェック
                '--------------------------------------------
                If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                    Return False
                End If
                If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                    Return False
                End If

                ' The entry's Domain is compared with the definition's DomainName, as in the list
                ' walk.
                If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = FIXED.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                    Return False
                End If

            End With
            ' Reached only when Index, Entry and Domain all pass, in that order.
            Return True
        End Function


    End Class

End Namespace
