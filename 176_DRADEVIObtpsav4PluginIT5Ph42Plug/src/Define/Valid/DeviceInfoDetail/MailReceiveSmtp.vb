' Checks a received-SMTP settings object, field by field, against a definition object of the same
' shape by calling chkDefineItem on each value and the rule that matches it. Valids clears
' Validater.ErrorLists and then walks the top-level fields, the authentication block with its auth
' setting list, the admission and rejection domain lists, the DSN behaviour and the connection
' limit. Each failure is recorded through setErrorItem, and a list element's failure first sets
' Validater.ErrorArrayPoint to that element's index. Valids returns True only if the list ends up
' empty. The two Valid overloads check one auth setting or one admission domain entry, stop at the
' first failing field, and report it by writing its code into
' Validater.ErrorItem_MAIL_RECEIVE_SMTP instead of using ErrorLists.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Valid.Check
Imports DefineDeviceInfoDetail = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Every method is Shared, so the class holds no instance state and reports results only
    ''' through its return values and Validater's shared members.
    ''' </summary>
    Public Class MailReceiveSmtp
        Inherits CommonCheck

        ''' <summary>
        ''' [機能]Valids
        ''' </summary>
        ''' <param name="objCheckObject">objCheckObject</param>
        ''' <param name="objDefObject">objDefObject</param>
        ''' <returns>True or False</returns>
        Public Shared Function Valids(ByVal objCheckObject As CMailReceiveSmtp, ByVal objDefObject As DefineDeviceInfoDetail.CMailReceiveSmtp) As Boolean

            'エラー配列初期化
            Validater.ErrorLists.Clear()

            ' Checks here do not short-circuit: a failing field adds its error and validation
            ' carries on, so one call can report many problems at once.
            With objCheckObject
                'VALIDATEスタート
                '使用可能設定
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.Enable)
                End If

                'SSL設定
                If chkDefineItem(.SslType, objDefObject.SslType) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.SslType)
                End If

                'ポート番号
                If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.PortNo)
                End If

                'SSLポート番号
                If chkDefineItem(.SslPortNo, objDefObject.SslPortNo) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.SslPortNo)
                End If

                'タイムアウト
                If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.TimeOut)
                End If

                ' These locals are shared by the auth-list loop and both domain-list sections;
                ' intArr first holds a list's element count and is then reused for its last index.
                Dim CMailReceiveSmtpAuthSetting As CMailReceiveSmtpAuthSetting = Nothing
                Dim intArr As Integer
                Dim intCntAuthSetting As Integer

                ' Inside this nested With, a leading dot refers to the check object's
                ' authentication block, while the matching rules come from
                ' objDefObject.Authentication, whose property names differ.
                With .MailReceiveSmtpAuthentication

                    '認証方式
                    If chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) = False Then
                        setErrorItem(MAIL_RECEIVE_SMTP.Authentication_Type)
                    End If

                    ' A missing list counts as zero elements: the string "0" is checked against
                    ' the ArraySize rule, so Nothing passes only if that rule accepts a size of
                    ' zero.
                    If .SmtpAuthSettingList Is Nothing Then
                        If chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        End If
                    Else
                        ' The count is turned into a string so the size uses the same
                        ' chkDefineItem path as the Nothing case; for example, three entries are
                        ' checked as "3".
                        intArr = .SmtpAuthSettingList.Count

                        ' The elements are validated only when the size check passes, so an
                        ' out-of-range size yields a single ArraySize error and no per-element
                        ' errors.
                        If chkDefineItem(intArr.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                        Else
                            ' The loop runs from 0 to Count - 1; with an empty list intArr becomes
                            ' -1 and the loop body never runs.
                            intArr = .SmtpAuthSettingList.Count - 1

                            For intCntAuthSetting = 0 To intArr
                                CMailReceiveSmtpAuthSetting = .SmtpAuthSettingList.Item(intCntAuthSetting)

                                '設定番号
                                If chkDefineItem(CMailReceiveSmtpAuthSetting.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                                    ' ErrorArrayPoint has to be set before setErrorItem so the
                                    ' error is tied to this element; a bad Index on the third
                                    ' entry records position 2.
                                    Validater.ErrorArrayPoint = intCntAuthSetting
                                    setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                End If

                                '登録状態
                                If chkDefineItem(CMailReceiveSmtpAuthSetting.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                                    Validater.ErrorArrayPoint = intCntAuthSetting
                                    setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                Else
                                    ' User and Password are validated only when Entry itself
                                    ' passed and the setting reports IsEntry, so unregistered
                                    ' slots are not checked for credentials.
                                    If CMailReceiveSmtpAuthSetting.IsEntry Then
                                        'ユーザー名
                                        If chkDefineItem(CMailReceiveSmtpAuthSetting.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                                            Validater.ErrorArrayPoint = intCntAuthSetting
                                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                        End If

                                        'パスワード
                                        If chkDefineItem(CMailReceiveSmtpAuthSetting.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                                            Validater.ErrorArrayPoint = intCntAuthSetting
                                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                        End If
                                    End If
                                End If

                                ' The reference is cleared at the end of each pass, so the next
                                ' iteration always starts from a fresh Item lookup.
                                CMailReceiveSmtpAuthSetting = Nothing
                            Next
                        End If
                    End If

                    ' The four SMTP auth method flags are checked on their own, so any combination
                    ' of them can fail and each is reported separately.
                    With .AuthenticationMethod
                        'SMTP認証方式_Login
                        If chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                        End If

                        'SMTP認証方式_Plain
                        If chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                        End If

                        'SMTP認証方式_Cram_Md5
                        If chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                        End If

                        'SMTP認証方式_Digest_Md5
                        If chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                        End If
                    End With

                End With

                ' The domain filter holds two lists with the same shape; the admission list is
                ' checked first, then the rejection list, each against its own definition branch.
                With .DomainFilter
                    With .AdmissionDomain
                        '一覧以外_使用可能設定
                        If chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                        End If

                        ' As with the auth list, a Nothing domain list is checked as size "0"
                        ' against the admission ArraySize rule.
                        If .DomainInfoList Is Nothing Then
                            If chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            intArr = .DomainInfoList.Count

                            ' A size mismatch here suppresses every per-domain check below, in the
                            ' same way as the auth list.
                            If chkDefineItem(intArr.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            Else
                                intArr = .DomainInfoList.Count - 1

                                ' Unlike the auth list, Index, Entry and Domain are all checked
                                ' for every element whatever its Entry value, and ErrorArrayPoint
                                ' is set to the element position before each error.
                                For intCntDomain As Integer = 0 To intArr
                                    With .DomainInfoList(intCntDomain)
                                        '設定番号
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        '登録状態
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        'ドメイン名
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With

                    ' Mirrors the admission block but reads the RejectionDomain rules and reports
                    ' the RejectionDomain error codes, so the two lists' errors stay distinct.
                    With .RejectionDomain
                        '拒否ドメイン_使用可能設定
                        If chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) = False Then
                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                        End If

                        ' A Nothing rejection list is likewise checked as size "0".
                        If .DomainInfoList Is Nothing Then
                            If chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            intArr = .DomainInfoList.Count

                            If chkDefineItem(intArr.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                                setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            Else
                                intArr = .DomainInfoList.Count - 1

                                ' Each rejection entry is checked for all three fields regardless
                                ' of its Entry value.
                                For intCntDomain As Integer = 0 To intArr
                                    With .DomainInfoList(intCntDomain)
                                        '設定番号
                                        If chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If

                                        '登録状態
                                        If chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If

                                        'ドメイン名
                                        If chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                            Validater.ErrorArrayPoint = intCntDomain
                                            setErrorItem(MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                Next
                            End If
                        End If
                    End With
                End With

                'DSN受領時の動作
                If chkDefineItem(.DsnResult, objDefObject.DsnResult) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.DsnResult)
                End If

                '最大コネクション数
                If chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) = False Then
                    setErrorItem(MAIL_RECEIVE_SMTP.MaxConnectCount)
                End If

            End With 'VALIDATEエンド

            ' ErrorLists was cleared at the start, so the result reflects only errors added during
            ' this call.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' [機能]Valid_SMTP認証設定
        ''' </summary>
        ''' <param name="objCheckObject">objCheckObject</param>
        ''' <param name="objDefObject">objDefObject</param>
        ''' <returns>0:=Error,1:=Normal</returns>
        Public Shared Function Valid(ByVal objCheckObject As CMailReceiveSmtpAuthSetting, ByVal objDefObject As DefineDeviceInfoDetail.CMailReceiveSmtp) As Boolean

            ' This overload neither clears nor appends to ErrorLists. It stops at the first
            ' failing field and leaves that field's code in Validater.ErrorItem_MAIL_RECEIVE_SMTP,
            ' so the order of the checks decides which error is reported. Unlike the loop in
            ' Valids, it checks User and Password without looking at the entry state.
            With objCheckObject
                'VALIDATEスタート
                'SMTP認証設定_設定番号
                If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                    ' A bad Index is reported before anything else, so an object failing both
                    ' Index and Password reports only the Index code.
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                    Return False
                End If

                'SMTP認証設定_登録状態
                If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                    Return False
                End If

                'SMTP認証設定_ユーザー名
                If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                    Return False
                End If

                'SMTP認証設定_パスワード
                If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                    Return False
                End If
            End With 'VALIDATEエンド

            ' On success ErrorItem_MAIL_RECEIVE_SMTP is left untouched, so callers should rely on
            ' the Boolean result rather than reading that field.
            Return True

        End Function

        ''' <summary>
        ''' [機能]Valid_許可ドメイン一覧_ドメイン情報
        ''' </summary>
        ''' <param name="objCheckObject">objCheckObject</param>
        ''' <param name="objDefObject">objDefObject</param>
        ''' <returns>0:=Error,1:=Normal</returns>
        Public Shared Function Valid(ByVal objCheckObject As CMailReceiveSmtpDomainInfo, ByVal objDefObject As DefineDeviceInfoDetail.CMailReceiveSmtp) As Boolean
            ' Checks one domain entry against the AdmissionDomain rules only, stopping at the
            ' first failing field and reporting through ErrorItem_MAIL_RECEIVE_SMTP with the
            ' admission error codes.
            With objCheckObject
                'VALIDATEスタート
                '設定番号
                If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                    ' Index is checked before Entry and Domain, so it takes precedence when
                    ' several fields fail.
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                    Return False
                End If

                '登録状態
                If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                    Return False
                End If

                'ドメイン名
                If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                    Validater.ErrorItem_MAIL_RECEIVE_SMTP = MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                    Return False
                End If

            End With 'VALIDATEエンド

            ' Reached only when Index, Entry and Domain all pass their admission-list rules.
            Return True
        End Function
    End Class
End Namespace
