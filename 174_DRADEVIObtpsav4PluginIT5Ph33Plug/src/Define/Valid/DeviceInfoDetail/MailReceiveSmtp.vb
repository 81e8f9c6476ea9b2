' Checks mail-receive SMTP settings entered in a check dialog against a definition object of
' allowed values, one item at a time, through chkDefineItem. The bulk check Valids clears
' Validater.ErrorLists, records every failing item through setErrorItem, and returns True only
' when no error was recorded. For list entries it first stores the entry's position in
' Validater.ErrorArrayPoint, so that position goes with the error. The two Valid overloads check a
' single auth setting or domain entry. They stop at the first failing field and store its code in
' Validater.ErrorItem_MAIL_RECEIVE_SMTP instead of adding to the error list.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant

Namespace Define.Valid.DeviceInfoDetail
''' <summary>
''' Holds only shared functions; chkDefineItem and setErrorItem come from the inherited CommonCheck,
''' so each check here is a definition lookup paired with an error code from
''' Fixed.MAIL_RECEIVE_SMTP.
''' </summary>
Public Class MailReceiveSmtp

    Inherits Valid.Check.CommonCheck

    ''' <summary>
    ''' Checks the whole setting tree and keeps going after a failure, so one call can record many
    ''' errors. Top-level scalars come first, then authentication, the admission and rejection
    ''' domain lists, DsnResult and MaxConnectCount. Each value from objCheckObject is checked
    ''' against the matching definition in objDefObject.
    ''' </summary>
    Public Shared Function Valids(ByVal objCheckObject As CMailReceiveSmtp, ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

        ' Errors left over from an earlier call would otherwise make this call return False,
        ' because the result at the end is read only from this shared list.
        Validater.ErrorLists.Clear()
        '#Region "Delcare"

        'ByVal objCheckObjectはCheckダイアログの入力値をSetしているObjectでチェックの値はここのObjectを参照する事 -- BEGIN
        Dim i, ia, ic, ip As Integer
        ' Every check value comes from objCheckObject, the dialog input, while objDefObject only
        ' supplies the definitions it is checked against.
        With objCheckObject
            '</Item><Item name="MAIL_RECEIVE_SMTP_Efb゙ｸ錃かbl">
            If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                ' A failing top-level item gets no array position set; only list-entry checks
                ' write Validater.ErrorArrayPoint before recording.
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Enable)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_SslType">
            If chkDefineItem(.SslType, objDefObject.SslType) = False Then
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.SslType)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Port_Nw">
            If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.PortNo)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_ZSSL時ポート番号">
            If chkDefineItem(.SslPortNo, objDefObject.SslPortNo) = False Then
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.SslPortNo)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_^Cz΄">
            If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.TimeOut)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication">
            With .MailReceiveSmtpAuthentication
                '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_Type">
                If chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) = False Then
                    setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_Type)
                End If

                '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList">
                If .SmtpAuthSettingList Is Nothing = True Then
                    ' A list that is Nothing is treated as having zero entries, so its size is
                    ' checked as "0" against the ArraySize definition and no entries are visited.
                    If chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                    End If
                Else
                    ' The variable ia is reused for all three list counts; it only carries the
                    ' count into the ArraySize check just below.
                    ia = .SmtpAuthSettingList.Count
                    ' The entries are checked only if the count passes ArraySize. For example,
                    ' with three auth settings, "3" is checked first, and if it fails just the
                    ' size error is recorded and none of the three entries is checked.
                    If chkDefineItem(ia.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                    Else
                        With .SmtpAuthSettingList
                            ' Walks the entries by zero-based position. That position, not the
                            ' entry's own Index value, is what goes into
                            ' Validater.ErrorArrayPoint.
                            For i = 0 To .Count - 1
                                With .Item(i)
                                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Index">
                                    If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList. _
                                        SmtpAuthSetting.Index) = False Then
                                        ' The position has to be set before setErrorItem so that
                                        ' the recorded error points at this entry; it is set again
                                        ' on each failing field because the shared value is
                                        ' overwritten per entry.
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                    End If

                                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Eb">
                                    If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList. _
                                        SmtpAuthSetting.Entry) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                    Else
                                        ' User and Password are checked only when Entry passed and
                                        ' the entry is marked as in use. For example, if entry 1
                                        ' fails its Entry check, only the Entry error with
                                        ' position 1 is recorded, and its user and password are
                                        ' not looked at.
                                        If .IsEntry = True Then
                                            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_User">
                                            If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList. _
                                                SmtpAuthSetting.User) = False Then
                                                Validater.ErrorArrayPoint = i
                                                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                            End If
                                            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Password">
                                            If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList. _
                                                SmtpAuthSetting.Password) = False Then
                                                Validater.ErrorArrayPoint = i
                                                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                            End If
                                        End If
                                    End If
                                End With
                            Next
                        End With
                    End If
                End If

                '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthenticationMethod">
                With .AuthenticationMethod
                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthenticationMethod_Login">
                    If chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod. _
                        Login) = False Then
                        ' The four authentication-method flags are checked independently of the
                        ' auth type and of the auth-setting list, so each one can add its own
                        ' error.
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                    End If

                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthenticationMethod_Plain">
                    If chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod. _
                        Plain) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                    End If

                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthenticationMethod_CramMd5">
                    If chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod. _
                        CramMd5) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                    End If

                    '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthenticationMethod_DigestMd5">
                    If chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod. _
                        DigestMd5) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                    End If
                End With
            End With

            '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉">
            With .DomainFilter
                '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission">
                With .AdmissionDomain
                    '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Enab">
                    If chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) = False Then
                        ' Domain filtering has two parallel halves, admission and rejection. Each
                        ' has an Enable flag and a domain list checked the same way, but each uses
                        ' its own definitions and error codes.
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                    End If

                    '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain">
                    If .DomainInfoList Is Nothing = True Then
                        If chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                        End If
                    Else
                        ia = .DomainInfoList.Count
                        If chkDefineItem(ia.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                        Else
                            With .DomainInfoList
                                ' Unlike the auth list, every admission entry has Index, Entry and
                                ' Domain checked with no IsEntry test. A single entry can
                                ' therefore record up to three errors, all carrying the same
                                ' position ip.
                                For ip = 0 To .Count - 1
                                    With .Item(ip)
                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Index">
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain. _
                                            DomainInfoList.DomainInfo.Index) = False Then
                                            Validater.ErrorArrayPoint = ip
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Eb">
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain. _
                                            DomainInfoList.DomainInfo.Entry) = False Then
                                            Validater.ErrorArrayPoint = ip
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Domain">
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain. _
                                            DomainInfoList.DomainInfo.DomainName) = False Then
                                            ' The dialog field is Domain, but the definition it is
                                            ' checked against is DomainName.
                                            Validater.ErrorArrayPoint = ip
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If

                                    End With
                                Next ip
                            End With
                        End If
                    End If

                End With

                '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection">
                With .RejectionDomain
                    '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection_Disa96">
                    If chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) = False Then
                        setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                    End If

                    '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection_Rejection_Domain">
                    If .DomainInfoList Is Nothing = True Then
                        ' A missing rejection list is likewise checked as size "0" against the
                        ' rejection ArraySize.
                        If chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList. _
                            ArraySize) = False Then
                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                        End If
                    Else
                        ia = .DomainInfoList.Count
                        If chkDefineItem(ia.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList. _
                            ArraySize) = False Then
                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                        Else
                            With .DomainInfoList
                                ' Rejection entries use their own counter ic and the
                                ' rejection-domain definitions, and the position of any failing
                                ' field goes into Validater.ErrorArrayPoint.
                                For ic = 0 To .Count - 1
                                    With .Item(ic)
                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection_Rejection_Domain_DomainInfo_Index">
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain. _
                                            DomainInfoList.DomainInfo.Index) = False Then
                                            Validater.ErrorArrayPoint = ic
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection_Rejection_Domain_DomainInfo_Eb">
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain. _
                                            DomainInfoList.DomainInfo.Entry) = False Then
                                            Validater.ErrorArrayPoint = ic
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Rejection_Rejection_Domain_DomainInfo_Domain">
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain. _
                                            DomainInfoList.DomainInfo.DomainName) = False Then
                                            Validater.ErrorArrayPoint = ic
                                            setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End With
                        End If
                    End If
                End With
            End With

            '</Item><Item name="MAIL_RECEIVE_SMTP_D_bNUg">
            If chkDefineItem(.DsnResult, objDefObject.DsnResult) = False Then
                ' DsnResult and MaxConnectCount are checked last, after the nested groups, and
                ' like the other scalars they carry no array position.
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.DsnResult)
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_ő듯[MCnl、">
            If chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) = False Then
                setErrorItem(Fixed.MAIL_RECEIVE_SMTP.MaxConnectCount)
            End If
        End With
        '#End Region
        '*** Do Validation.
        If Validater.ErrorLists.Count > 0 Then
            ' Any error recorded since the Clear at the start, whether scalar, list size or list
            ' entry, makes the whole check fail.
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks one auth-setting entry on its own, for example a single row being edited, against the
    ''' same list-entry definitions Valids uses. It checks in the order Index, Entry, User,
    ''' Password. It neither clears nor adds to Validater.ErrorLists and sets no array position.
    ''' </summary>
    Public Shared Function Valid(ByVal objCheckObject As CMailReceiveSmtpAuthSetting, ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
        ' Unlike the loop in Valids, this check runs User and Password even when the entry is not
        ' marked as in use, because nothing here reads IsEntry.
        With objCheckObject
            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Index">
            If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList. _
                SmtpAuthSetting.Index) = False Then
                ' Only one error code is kept, and it is written just before the early return. A
                ' caller can tell which field failed first, but not whether later fields would
                ' also fail.
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                ' Returning here skips the remaining fields, so at most one failure is reported
                ' per call.
                Return False
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Eb">
            If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList. _
                SmtpAuthSetting.Entry) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                Return False
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_User">
            If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList. _
                SmtpAuthSetting.User) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                Return False
            End If
            '</Item><Item name="MAIL_RECEIVE_SMTP_Authentication_AuthSettingList_AuthSetting_Password">
            If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList. _
                SmtpAuthSetting.Password) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                Return False
            End If
        End With

        ' Reached only when all four fields pass. The earlier returns are the only way to get
        ' False.
        Return True
    End Function

    ''' <summary>
    ''' Checks one domain entry in the order Index, Entry, Domain and stops at the first failure.
    ''' The definitions and error codes used are always the admission-domain ones, whatever list the
    ''' entry belongs to.
    ''' </summary>
    Public Shared Function Valid(ByVal objCheckObject As CMailReceiveSmtpDomainInfo, ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean
        With objCheckObject
            '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Index">
            If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain. _
                DomainInfoList.DomainInfo.Index) = False Then
                ' Only the shared error-item field is written; Validater.ErrorLists and
                ' Validater.ErrorArrayPoint are left untouched.
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                Return False
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Eb">
            If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain. _
                DomainInfoList.DomainInfo.Entry) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                Return False
            End If

            '</Item><Item name="MAIL_RECEIVE_SMTP_Domain臉_Admission_Admission_Domain_DomainInfo_Domain">
            If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain. _
                DomainInfoList.DomainInfo.DomainName) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                Return False
            End If
        End With

        ' Reached only when Index, Entry and Domain all pass their definition checks.
        Return True
    End Function

End Class
End Namespace
