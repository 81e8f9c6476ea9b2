' Checks a device's received-mail SMTP settings against a definition object that describes the
' allowed form of each field, one item at a time. Valids walks the whole settings tree: the scalar
' fields, the SMTP authentication table, the admission and rejection domain lists, and the
' trailing fields. It records every failing item through setErrorItem into the shared Validater
' state instead of stopping at the first failure. The two Valid overloads each check a single
' authentication entry or domain entry, stop at the first failing field, and report it through
' Validater.ErrorItem_MAIL_RECEIVE_SMTP.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define

Namespace Define.Valid.DeviceInfoDetail
''' <summary>
''' Holds only shared functions, so nothing is kept on an instance between calls; every result is
''' left in the shared Validater members.
''' </summary>
Public Class MailReceiveSmtp
    Inherits DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check.CommonCheck

    ''' <summary>
    ''' Checks the whole tree in a fixed order: the top-level fields, then authentication (type,
    ''' table, methods), then the domain filter, then DsnResult and MaxConnectCount. A failure never
    ''' ends the pass, so one call can record many items in that order, and a False from
    ''' chkDefineItem is the only thing that marks a failure.
    ''' </summary>
    Public Shared Function Valids(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Network.CMailReceiveSmtp, _
                                  ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

        ' Clearing first makes the final count reflect only this pass; the single-entry Valid
        ' overloads below neither clear nor add to this list.
        Validater.ErrorLists.Clear()

        Dim objSetting As AdminSetting.Network.CMailReceiveSmtp

        ' Reused as the entry count for the authentication table and for both domain lists, each
        ' time overwritten before use.
        Dim lngAuthCount As Integer     '認証の配列数
        Dim i As Integer

        ' CType to the type the parameter already has, so this only gives the same object a second
        ' variable.
        objSetting = CType(objCheckObject, AdminSetting.Network.CMailReceiveSmtp)

        'SMTPサーバー
        With objSetting
            '利用設定
            If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                ' Scalar failures set no ErrorArrayPoint, so that member keeps whatever value the
                ' last list failure in this or an earlier call left in it.
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Enable)
            End If
            'SSL設定
            If chkDefineItem(.SslType, objDefObject.SslType) = False Then
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslType)
            End If
            'ポート番号
            If chkDefineItem(.PortNo, objDefObject.PortNo) = False Then
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.PortNo)
            End If
            'SSLポート番号
            If chkDefineItem(.SslPortNo, objDefObject.SslPortNo) = False Then
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.SslPortNo)
            End If
            '返信タイムアウト
            If chkDefineItem(.TimeOut, objDefObject.TimeOut) = False Then
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.TimeOut)
            End If
            '認証
            With .MailReceiveSmtpAuthentication
                'タイプ(かぶってる)
                If chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) = False Then
                    setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_Type)
                End If
                'SMTP認証設定テーブル
                If .SmtpAuthSettingList Is Nothing Then
                    ' A Nothing table is treated as having zero entries, so the definition's
                    ' ArraySize is checked against the string "0", the same form the count takes
                    ' below.
                    If chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                    End If
                Else
                    ' Example: with three entries lngAuthCount is 3 and "3" is checked against
                    ' ArraySize; an empty but non-Nothing list gives "0", exactly like Nothing,
                    ' and the loop below then runs no times (For 0 To -1).
                    lngAuthCount = .SmtpAuthSettingList.Count
                    If chkDefineItem(lngAuthCount.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_ArraySize)
                    Else
                        ' Entries are only looked at when the size check passed; on a size
                        ' mismatch only the ArraySize item is recorded and no per-entry errors are
                        ' produced.
                        For i = 0 To .SmtpAuthSettingList.Count - 1
                            ' Inside this With, unqualified members refer to entry i, while the
                            ' objDefObject paths always name the one SmtpAuthSetting definition,
                            ' so every entry is checked against the same rules.
                            With .SmtpAuthSettingList(i)
                                '枝番
                                If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                                    ' ErrorArrayPoint is set just before each setErrorItem call in
                                    ' the loop so the entry position goes along with the item; a
                                    ' bad Index at the third entry sets it to 2.
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index)
                                End If
                                '登録
                                If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                                    Validater.ErrorArrayPoint = i
                                    setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry)
                                Else
                                    ' User and Password are only checked when the Entry field
                                    ' matched its definition and IsEntry is True; an unregistered
                                    ' entry, or one whose Entry failed, has its credentials
                                    ' skipped entirely.
                                    If .IsEntry = True Then
                                        'ユーザー名
                                        If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                                            Validater.ErrorArrayPoint = i
                                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User)
                                        End If
                                        'パスワード
                                        If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                                            Validater.ErrorArrayPoint = i
                                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password)
                                        End If
                                    End If
                                End If
                            End With
                        Next i
                    End If
                End If
                '認証メソッド
                With .AuthenticationMethod
                    'login
                    If chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) = False Then
                        ' The four method flags are checked independently, each recording its own
                        ' item, so any combination of them can fail in one pass.
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Login)
                    End If
                    'plain
                    If chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_Plain)
                    End If
                    'cram-md5
                    If chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_CramMd5)
                    End If
                    'DIGEST-MD5
                    If chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthenticationMethod_DigestMd5)
                    End If
                End With
            End With
            'ドメインフィルタリング
            With .DomainFilter
                '受信許可設定
                With .AdmissionDomain
                    '利用設定
                    If chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_Enable)
                    End If
                    ' Same rule as the authentication table: Nothing counts as "0", a non-Nothing
                    ' list uses its Count, and entries are only walked when that size matches.
                    If .DomainInfoList Is Nothing Then
                        If chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                        End If
                    Else
                        lngAuthCount = .DomainInfoList.Count
                        If chkDefineItem(lngAuthCount.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                        Else
                            ' Unlike authentication entries, each domain entry has its Index,
                            ' Entry and Domain checked whatever its Entry value is, so one entry
                            ' can add up to three items, all with the same ErrorArrayPoint.
                            For i = 0 To .DomainInfoList.Count - 1
                                With .DomainInfoList(i)
                                    '枝番
                                    If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                    End If
                                    '登録
                                    If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                    End If
                                    'ドメイン名
                                    If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With
                '受信拒否設定
                With .RejectionDomain
                    '利用設定
                    If chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) = False Then
                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_Enable)
                    End If
                    ' The rejection list repeats the admission-list logic against its own
                    ' definition nodes and item constants.
                    If .DomainInfoList Is Nothing Then
                        If chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                        End If
                    Else
                        ' Overwrites the admission-list count; the earlier value is no longer
                        ' needed once that list has been walked.
                        lngAuthCount = .DomainInfoList.Count
                        If chkDefineItem(lngAuthCount.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) = False Then
                            setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                        Else
                            For i = 0 To .DomainInfoList.Count - 1
                                With .DomainInfoList(i)
                                    '枝番
                                    If chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                    End If
                                    '登録
                                    If chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                    End If
                                    'ドメイン名
                                    If chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                                        Validater.ErrorArrayPoint = i
                                        setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                    End If
                                End With
                            Next
                        End If
                    End If
                End With
            End With
            'Dsn結果
            If chkDefineItem(.DsnResult, objDefObject.DsnResult) = False Then
                ' Checked after the domain filter whatever failed before, so these items always
                ' come last in the error list.
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DsnResult)
            End If
            '同時接続数
            If chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) = False Then
                setErrorItem(Define.Constant.Fixed.MAIL_RECEIVE_SMTP.MaxConnectCount)
            End If

        End With


        'エラーの場合
        If Validater.ErrorLists.Count > 0 Then
            ' False when Validater.ErrorLists holds anything after all checks; because the list
            ' was cleared at entry, every item in it was added during this pass.
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks one authentication-table entry on its own in the order Index, Entry, User, Password,
    ''' and returns False at the first failure after storing that item's constant in
    ''' Validater.ErrorItem_MAIL_RECEIVE_SMTP. Unlike Valids, it checks User and Password whatever
    ''' the entry's registration state, and it leaves ErrorLists and ErrorArrayPoint alone.
    ''' </summary>
    Public Shared Function Valid(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting, _
                                ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

        Dim objSmtpAuthenticate As AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting

        objSmtpAuthenticate = CType(objCheckObject, AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting)
        'SMTP認証枝番
        With objSmtpAuthenticate
            '枝番
            If chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) = False Then
                ' Only the first failing field is reported and later ones are not checked, so a
                ' bad Index hides a bad Password in the same entry.
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Index
                Return False
            End If
            '登録
            If chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Entry
                Return False
            End If
            'ユーザー名
            If chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_User
                Return False
            End If
            'パスワード
            If chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.Authentication_AuthSettingList_AuthSetting_Password
                Return False
            End If
        End With

        ' A True result leaves ErrorItem_MAIL_RECEIVE_SMTP untouched, so it can still hold an item
        ' stored by an earlier failed call.
        Return True

    End Function

    ''' <summary>
    ''' Checks one domain entry in the order Index, Entry, Domain and stops at the first failure.
    ''' The definitions and item constants used all belong to the admission domain list; no
    ''' rejection-list definition is consulted in this overload.
    ''' </summary>
    Public Shared Function Valid(ByVal objCheckObject As DataObjectV41.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo, _
                                 ByVal objDefObject As Objects.DeviceInfoDetail.CMailReceiveSmtp) As Boolean

        Dim objSmtpDomainInfo As AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo

        objSmtpDomainInfo = CType(objCheckObject, AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo)
        '受信許可設定 ドメイン
        With objSmtpDomainInfo
            '枝番
            If chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) = False Then
                ' Stores the failing item's constant for the caller and returns at once, so Entry
                ' and Domain are not checked after a bad Index.
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                Return False
            End If
            '登録
            If chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) = False Then
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                Return False
            End If
            'ドメイン名
            If chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) = False Then
                ' The domain name is checked last, so it is reported only when Index and Entry
                ' both matched their definitions.
                Validater.ErrorItem_MAIL_RECEIVE_SMTP = Define.Constant.Fixed.MAIL_RECEIVE_SMTP.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                Return False
            End If
        End With

        Return True

    End Function

End Class
End Namespace
