' Checks a mail-receive SMTP configuration object, field by field, against a matching definition
' object, using checks and error state inherited from CommonCheck. Valids clears the shared
' ErrorLists and then checks every part of the object: scalar settings, the authentication list
' and methods, both domain filter lists, and two trailing settings. It records each failure with
' setErrorItem and returns False if any error is listed. The two Valid overloads each check a
' single list member. They stop at the first failing item and report it through
' ErrorItem_MAIL_RECEIVE_SMTP instead of the error list.
Option Explicit On
Option Infer On

Imports CoreDef = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed.MAIL_RECEIVE_SMTP
Imports Check = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports Devices = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports SMTP_Auth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports SMTP_Domain = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DefObjects = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DeviceInfoDetail

Namespace Define.Valid.DeviceInfoDetail
    ''' <summary>
    ''' Every member is Shared and uses inherited values such as ErrorLists, ErrorArrayPoint and
    ''' ErrorItem_MAIL_RECEIVE_SMTP without an instance, so every call reads and writes the same
    ''' state.
    ''' </summary>
    Public Class MailReceiveSmtp
        Inherits Check.CommonCheck


        ''' <summary>
        ''' 入力値ﾁｪｯｸ処理
        ''' </summary>
        ''' <param name="objCheckObject">ﾁｪｯｸ対象ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <param name="objDefObject">定義ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <returns>True:正常、False:異常</returns>
        Public Shared Function Valids(ByVal objCheckObject As Devices.AdminSetting.Network.CMailReceiveSmtp, ByVal objDefObject As DefObjects.CMailReceiveSmtp) As Boolean

            'ｴﾗｰリストを一度クリア
            ErrorLists.Clear()
            ' The authentication list and both domain lists reuse intNum and the count variables
            ' in turn, and each loop reassigns them before use.
            Dim intNum As Integer
            Dim wkSmtpAuthSetting As SMTP_Auth.CMailReceiveSmtpAuthSetting
            Dim wkSmtpAuthSettingCount As Integer
            Dim wkSmtpDomainInfo As SMTP_Domain.CMailReceiveSmtpDomainInfo
            Dim wkSmtpDomainInfoCount As Integer

            'ﾁｪｯｸ処理
            With objCheckObject
                ' Each check stands alone: a failure records the item and checking goes on, and
                ' Valids has no early return, so one call can collect several errors.
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(CoreDef.Enable)
                If Not chkDefineItem(.SslType, objDefObject.SslType) Then setErrorItem(CoreDef.SslType)
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then setErrorItem(CoreDef.PortNo)
                If Not chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then setErrorItem(CoreDef.SslPortNo)
                If Not chkDefineItem(.TimeOut, objDefObject.TimeOut) Then setErrorItem(CoreDef.TimeOut)

                With .MailReceiveSmtpAuthentication
                    If Not chkDefineItem(.AuthenticationType, objDefObject.Authentication.Type) Then _
                        setErrorItem(CoreDef.Authentication_Type)

                    ' A missing list is checked as if it had zero entries, by passing "0" to the
                    ' ArraySize check. Nothing and an empty list therefore give the same result,
                    ' and no member checks run.
                    If .SmtpAuthSettingList Is Nothing Then
                        If Not chkDefineItem("0", objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then _
                            setErrorItem(CoreDef.Authentication_AuthSettingList_ArraySize)
                    Else
                        'ｻｲｽﾞのﾁｪｯｸ
                        wkSmtpAuthSettingCount = .SmtpAuthSettingList.Count
                        ' The count is turned into text for the ArraySize check, so a list of 3
                        ' settings is checked as "3". If this size check fails, no member of the
                        ' list is checked and only the size error is recorded.
                        If Not chkDefineItem(wkSmtpAuthSettingCount.ToString, objDefObject.Authentication.SmtpAuthSettingList.ArraySize) Then
                            setErrorItem(CoreDef.Authentication_AuthSettingList_ArraySize)
                        Else
                            'ﾒﾝﾊﾞごとにﾁｪｯｸ
                            For intNum = 0 To .SmtpAuthSettingList.Count - 1
                                ' Members are visited from position 0 to Count - 1, and with an
                                ' empty list the loop body never runs.
                                wkSmtpAuthSetting = .SmtpAuthSettingList(intNum)
                                With wkSmtpAuthSetting
                                    ' Index is checked for every member, whatever the result of
                                    ' its Entry check.
                                    If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                                        ' ErrorArrayPoint gets the zero-based position of the
                                        ' failing member just before setErrorItem, so a bad Index
                                        ' on the second setting stores 1. Checks outside the lists
                                        ' never change it.
                                        ErrorArrayPoint = intNum
                                        setErrorItem(CoreDef.Authentication_AuthSettingList_AuthSetting_Index)
                                    End If
                                    ' User and Password are checked only when Entry passes its own
                                    ' check and IsEntry is True. A member whose Entry fails, or
                                    ' which has no entry, records at most its Index and Entry
                                    ' errors.
                                    If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                                        ErrorArrayPoint = intNum
                                        setErrorItem(CoreDef.Authentication_AuthSettingList_AuthSetting_Entry)
                                    ElseIf .IsEntry Then
                                        If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.Authentication_AuthSettingList_AuthSetting_User)
                                        End If
                                        If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.Authentication_AuthSettingList_AuthSetting_Password)
                                        End If
                                    End If
                                End With
                                wkSmtpAuthSetting = Nothing
                            Next
                        End If

                    End If

                    ' The four method flags are checked whenever this block is reached, whatever
                    ' the results of the authentication list above.
                    With .AuthenticationMethod
                        If Not chkDefineItem(.LoginUse, objDefObject.Authentication.AuthenticationMethod.Login) Then _
                            setErrorItem(CoreDef.Authentication_AuthenticationMethod_Login)
                        If Not chkDefineItem(.PlainUse, objDefObject.Authentication.AuthenticationMethod.Plain) Then _
                            setErrorItem(CoreDef.Authentication_AuthenticationMethod_Plain)
                        If Not chkDefineItem(.CramMd5Use, objDefObject.Authentication.AuthenticationMethod.CramMd5) Then _
                            setErrorItem(CoreDef.Authentication_AuthenticationMethod_CramMd5)
                        If Not chkDefineItem(.DigestMd5Use, objDefObject.Authentication.AuthenticationMethod.DigestMd5) Then _
                            setErrorItem(CoreDef.Authentication_AuthenticationMethod_DigestMd5)
                    End With
                End With


                With .DomainFilter 'ﾄﾞﾒｲﾝﾌｨﾙﾀ
                    ' The admission and rejection filters run the same steps in order: Enable, the
                    ' size check that treats Nothing as zero, then Index, Entry and Domain for
                    ' each entry. Each filter uses its own part of the definition and its own
                    ' error items.
                    With .AdmissionDomain   '特定ﾄﾞﾒｲﾝｱﾄﾞﾚｽからのE-mailを受信
                        If Not chkDefineItem(.Enable, objDefObject.DomainFilter.AdmissionDomain.Enable) Then _
                           setErrorItem(CoreDef.DomainFilter_AdmissionDomain_Enable)
                        If .DomainInfoList Is Nothing Then
                            If Not chkDefineItem("0", objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            'ｻｲｽﾞのﾁｪｯｸ
                            wkSmtpDomainInfoCount = .DomainInfoList.Count
                            If Not chkDefineItem(wkSmtpDomainInfoCount.ToString, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_ArraySize)
                            Else
                                'ﾒﾝﾊﾞごとにﾁｪｯｸ
                                For intNum = 0 To .DomainInfoList.Count - 1
                                    ' Unlike authentication settings, every domain entry has all
                                    ' three items checked, with no dependence on Entry or any
                                    ' flag.
                                    wkSmtpDomainInfo = .DomainInfoList(intNum)
                                    With wkSmtpDomainInfo
                                        If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                    wkSmtpDomainInfo = Nothing
                                Next
                            End If
                        End If
                    End With

                    With .RejectionDomain   '特定ﾄﾞﾒｲﾝｱﾄﾞﾚｽからのE-mailを拒否
                        If Not chkDefineItem(.Enable, objDefObject.DomainFilter.RejectionDomain.Enable) Then _
                           setErrorItem(CoreDef.DomainFilter_RejectionDomain_Enable)
                        If .DomainInfoList Is Nothing Then
                            If Not chkDefineItem("0", objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(CoreDef.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            End If
                        Else
                            'ｻｲｽﾞのﾁｪｯｸ
                            wkSmtpDomainInfoCount = .DomainInfoList.Count
                            ' A size failure here skips only the rejection entries; errors already
                            ' recorded for the admission list stay in ErrorLists.
                            If Not chkDefineItem(wkSmtpDomainInfoCount.ToString, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.ArraySize) Then
                                setErrorItem(CoreDef.DomainFilter_RejectionDomain_DomainInfoList_ArraySize)
                            Else
                                'ﾒﾝﾊﾞごとにﾁｪｯｸ
                                For intNum = 0 To .DomainInfoList.Count - 1
                                    wkSmtpDomainInfo = .DomainInfoList(intNum)
                                    With wkSmtpDomainInfo
                                        If Not chkDefineItem(.Index, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Index) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Index)
                                        End If
                                        If Not chkDefineItem(.Entry, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.Entry) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Entry)
                                        End If
                                        If Not chkDefineItem(.Domain, objDefObject.DomainFilter.RejectionDomain.DomainInfoList.DomainInfo.DomainName) Then
                                            ErrorArrayPoint = intNum
                                            setErrorItem(CoreDef.DomainFilter_RejectionDomain_DomainInfoList_DomainInfo_Domain)
                                        End If
                                    End With
                                    wkSmtpDomainInfo = Nothing
                                Next
                            End If
                        End If
                    End With
                End With

                ' These last two settings are checked even when earlier checks have failed.
                If Not chkDefineItem(.DsnResult, objDefObject.DsnResult) Then _
                    setErrorItem(CoreDef.DsnResult)
                If Not chkDefineItem(.MaxConnectCount, objDefObject.MaxConnectCount) Then _
                    setErrorItem(CoreDef.MaxConnectCount)
            End With

            ' The result depends only on whether ErrorLists holds any entry once all checks have
            ' run. Because the list was cleared at the start, entries from an earlier call do not
            ' carry over.
            If ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        '''SMTP認証設定用
        ''' 入力値ﾁｪｯｸ処理
        ''' </summary>
        ''' <param name="objCheckObject">ﾁｪｯｸ対象ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <param name="objDefObject">定義ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <returns>True:正常、False:異常</returns>
        Public Shared Function Valid(ByVal objCheckObject As SMTP_Auth.CMailReceiveSmtpAuthSetting, ByVal objDefObject As DefObjects.CMailReceiveSmtp) As Boolean

            ' This overload neither clears ErrorLists nor calls setErrorItem. It checks Index,
            ' Entry, User and Password in that order, returns at the first failure and leaves that
            ' item's identifier in ErrorItem_MAIL_RECEIVE_SMTP.
            With objCheckObject
                'ﾒﾝﾊﾞごとにﾁｪｯｸ
                If Not chkDefineItem(.Index, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Index) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.Authentication_AuthSettingList_AuthSetting_Index
                    Return False
                End If
                If Not chkDefineItem(.Entry, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.Authentication_AuthSettingList_AuthSetting_Entry
                    Return False
                End If
                ' User and Password are checked here in every case, unlike in Valids, where they
                ' depend on the member's IsEntry value.
                If Not chkDefineItem(.User, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.User) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.Authentication_AuthSettingList_AuthSetting_User
                    Return False
                End If
                If Not chkDefineItem(.Password, objDefObject.Authentication.SmtpAuthSettingList.SmtpAuthSetting.Password) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.Authentication_AuthSettingList_AuthSetting_Password
                    Return False
                End If
            End With
            ' On success ErrorItem_MAIL_RECEIVE_SMTP is not assigned, so it keeps whatever value
            ' an earlier failing call left in it.
            Return True
        End Function


        ''' <summary>
        '''ﾄﾞﾒｲﾝﾌｨﾙﾀｰ(受付)用
        ''' 入力値ﾁｪｯｸ処理
        ''' </summary>
        ''' <param name="objCheckObject">ﾁｪｯｸ対象ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <param name="objDefObject">定義ｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <returns>True:正常、False:異常</returns>
        Public Shared Function Valid(ByVal objCheckObject As SMTP_Domain.CMailReceiveSmtpDomainInfo, ByVal objDefObject As DefObjects.CMailReceiveSmtp) As Boolean

            ' The checks use only the AdmissionDomain part of the definition and its error
            ' identifiers, in the order Index, Entry, Domain, stopping at the first failure.
            With objCheckObject
                'ﾒﾝﾊﾞごとにﾁｪｯｸ
                If Not chkDefineItem(.Index, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Index) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Index
                    Return False
                End If
                If Not chkDefineItem(.Entry, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.Entry) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Entry
                    Return False
                End If
                If Not chkDefineItem(.Domain, objDefObject.DomainFilter.AdmissionDomain.DomainInfoList.DomainInfo.DomainName) Then
                    ErrorItem_MAIL_RECEIVE_SMTP = CoreDef.DomainFilter_AdmissionDomain_DomainInfoList_DomainInfo_Domain
                    Return False
                End If
            End With
            ' Reaching this point means all three items passed; no error state is changed.
            Return True
        End Function
    End Class
End Namespace
