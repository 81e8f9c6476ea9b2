' Writes TSI, working-day and program page name settings to the device, reads its auth capability,
' abbr configuration, program key configuration, abbr entries and their S/MIME data, and answers
' feature checks. Every call builds an XML request string, logs it with myLogger.XmlLog, sends it
' through m_Req.Request, keeps the reply in m_Response and tests it with CMessageUtility.IsAck; on
' a non-ack the fault goes to m_Fault and GetOpenApiError runs. The write methods send only the
' DeviceData entries that differ from the same index in DeviceDataB02, while the read methods
' parse replies into DeviceDataB02. The isSupport helpers read DeviceDataB02 or m_SupportApiList,
' so GetAbbr needs AbbrConfiguration filled first, and GetAbbrSmime works on the collection
' GetAbbr builds.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence
        '' for this class only

        '' for SdkSequenceFactory

#Region "TSI設定"
        ''' <summary>
        ''' TSI設定
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteTsiSetting() As Boolean
            ' One index serves both TSI loops and is reset by each For statement.
            Dim idx As Integer
            ' These go as the two integer arguments of m_Req.Request, which GetAbbr names timeout
            ' and timeout_ope; both stay 0 here.
            Dim i As Integer = 0
            Dim appver As Integer = 0

            ' With no Tsi object there is nothing to write, and True is returned so the calling
            ' sequence treats the step as done.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Dim header As String = Logger.CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' The status text is header + 1-based index + "/" + total, so the third of 5 entries
            ' shows header followed by "3/5". The total counts unchanged entries too, so the shown
            ' numbers can skip.
            Dim footer As String = "/" + (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count).ToString

            Try
                '' TSI設定
                For idx = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    ' An entry is sent only when it differs from the entry at the same index in
                    ' DeviceDataB02. DeviceDataB02's list must be at least as long as this one;
                    ' otherwise the indexing throws and the Catch returns False.
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(idx).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(idx)) Then

                        ' ステータスバー更新用イベント発生
                        RaiseEvent NowExcutingStatus(header + (idx + 1).ToString + footer)

                        ' The body carries the entry's fields and is placed after LockKey in an
                        ' envelope whose RequestItem is Tsi.
                        Dim body As String = CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(idx), m_MessageNamespace)
                        Dim request As String = _
                            "<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" & _
                              "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & _
                              "<LockKey>" & m_LockKey & "</LockKey>" & body & _
                            "</AppReqSetDevicePermanentSetting>"
                        myLogger.XmlLog("WriteTsiSetting_In", request)

                        ' Each changed entry gets its own request, so N changed entries mean N
                        ' round trips.
                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", i, appver, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)
                        ' Keeping the last reply lets callers inspect it after this method
                        ' returns, whether it succeeded or not.
                        m_Response = response

                        ' The first rejected entry ends the whole method, and entries already
                        ' acknowledged stay written on the device.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            '' エラーの場合 WriteTsiとアプリケーション登録設定に失敗していたが復旧不要
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            ' Runs after m_Fault is set, since it works from the fault just
                            ' parsed.
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next

                '' TSI2設定

                footer = "/" + (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count).ToString
                ' The second list follows the same compare, send and stop rules, with the footer
                ' recomputed for its own count and the body built by GetTsi2SettingMessage; it
                ' uses the same log labels and RequestItem as the first loop.
                For idx = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(idx).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(idx)) Then

                        ' ステータスバー更新用イベント発生
                        RaiseEvent NowExcutingStatus(header + (idx + 1).ToString + footer)

                        Dim body As String = CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(idx), m_MessageNamespace)
                        Dim request As String = _
                            "<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem>" & _
                              "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & _
                              "<LockKey>" & m_LockKey & "</LockKey>" & body & _
                            "</AppReqSetDevicePermanentSetting>"
                        myLogger.XmlLog("WriteTsiSetting_In", request)

                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", i, appver, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)
                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            '' エラーの場合 WriteTsiとアプリケーション登録設定に失敗していたが復旧不要
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next


                ' Reached only when every changed entry in both lists was acknowledged; if nothing
                ' differs, no request is sent and the result is still True.
                Return True
            Catch ex As Exception
                '' エラーの場合でも次へ進むので何もせず
                log("WriteTsiSetting", False)
                ' Any exception, including a failed index into DeviceDataB02, is logged as a
                ' failure and reported as False.
                Return False
            End Try

        End Function
#End Region

#Region "Writeworkingday"
        ''' <summary>
        ''' Sends one request per month across the configured span, with no comparison against
        ''' DeviceDataB02 and no exception handler, so an exception reaches the caller.
        ''' </summary>
        Public Function WriteWorkingDaySetting() As Boolean
            Dim appVer As Integer = 0
            Dim response As String
            Dim body As String
            Dim request As String
            Dim i, j As Integer
            Dim sd As Integer = 0
            Dim ed As Integer = 0
            Dim sm, sy As Integer
            Dim wdst As DataObjectV67.Device.AdminSetting.Permanent.CWorkingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            ' sy/sm are the first year and month, and j/i (set next) are the last year and month
            ' of the range to write.
            sy = wdst.WorkingDaySettingList.GetStartYear()
            sm = wdst.WorkingDaySettingList.GetStartMonth()
            j = wdst.WorkingDaySettingList.GetEndYear()
            i = wdst.WorkingDaySettingList.GetEndMonth()
            ' Years run from sy to j inclusive; when sy is greater than j, no request is sent and
            ' True is returned.
            For k As Integer = sy To j
                ' The first year starts at sm, the last year ends at i, and middle years cover
                ' months 1 to 12. From start year Y, month 11, to end year Y+1, month 2, the loop
                ' sends Y/11, Y/12, Y+1/1 and Y+1/2, which is four requests. When sy equals j,
                ' only sm through i are sent.
                For l As Integer = If(k = sy, sm, 1) To If(k = j, i, 12)
                    body = CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(k, l), m_MessageNamespace)
                    ' Year and Month are written as plain integers, and the monthly body follows
                    ' them.
                    request = String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, k, l, body)
                    myLogger.XmlLog("WriteWorkingDaySetting_In", request)
                    ' Both integer arguments are 0 here, as in the other write calls.
                    response = m_Req.Request("AppReqSetWorkingDaySetting", sd, ed, request)
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", response)
                    m_Response = response
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        '' エラーの場合 WriteworkingSettingとアプリケーション登録設定に失敗していたが復旧不要
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        ' Stops at the first rejected month; months sent earlier stay written.
                        Return False
                    End If
                Next
            Next
            ' True means every month in the range was acknowledged.
            Return True
        End Function
#End Region

#Region "WriteProgramPageName"
        ''' <summary>
        ''' Writes each changed program page name, one request per entry.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean
            ' When the device does not list this API, the step is skipped and reported as success.
            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If

            Dim idx As Integer
            Dim i As Integer = 0
            Dim appver As Integer = 0

            ' A missing list also means nothing to write.
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim header As String = Logger.CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' The footer gives the full list size, in the same "index/total" status format as the
            ' TSI writer.
            Dim footer As String = "/" + (m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count).ToString

            Try
                For idx = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' Only names that differ from the entry at the same index in DeviceDataB02 are
                    ' sent.
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(idx).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(idx)) Then
                        '' ステータスバー更新用イベント発生
                        RaiseEvent NowExcutingStatus(header + (idx + 1).ToString + footer)

                        Dim name As DataObjectV67.Device.Address.Parameter.CProgramPageName = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(idx)

                        ' The name passes through ToSafeHtml because it is placed inside XML
                        ' element text; Index goes in unescaped. In this request LockKey comes
                        ' after Name.
                        Dim request As String = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><LockKey>{3}</LockKey></AppReqSetProgramPageName>", _
                                                              m_AuthKey, name.Index, CMessageUtility.ToSafeHtml(name.Name), m_LockKey)


                        myLogger.XmlLog("WriteProgramPageName_In", request)

                        Dim response As String = m_Req.Request("AppReqSetProgramPageName", i, appver, request)
                        myLogger.XmlLog("WriteProgramPageName_Out", response)
                        m_Response = response

                        ' A rejected name stops the loop, and names sent earlier stay written.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteProgramPageName", True)
                        Else
                            '' エラーの場合
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteProgramPageName", False)
                            Return False
                        End If

                        name = Nothing

                    End If
                Next

                ' True also covers the case where no names differ.
                Return True
            Catch ex As Exception
                '' エラーの場合 プログラムページ名の登録に失敗した旨のログを出力
                log("WriteProgramPageName", False)
                Return False
            End Try

        End Function

#End Region

#Region "GetAuthCapability"
        ''' <summary>
        ''' Reads the auth capability without an auth key and parses it into
        ''' DeviceDataB02.Authentication.AuthCapability.
        ''' </summary>
        Public Function GetAuthCapability() As Boolean
            '「ユーザー認証」を取得する
            Dim request As String = "<AppReqGetAuthCapability />"
            Dim i As Integer = 0
            Dim appver As Integer = 0
            Try
                myLogger.XmlLog("GetAuthCapability_In", request)
                Dim response As String = m_Req.Request("AppReqGetAuthCapability", i, appver, request)
                myLogger.XmlLog("GetAuthCapability_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' An acknowledged reply that SetAuthCapability cannot apply returns False
                    ' without touching m_Fault, so m_Fault then does not describe this failure.
                    If Not CMessageUtility.SetAuthCapability(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If
                Else
                    '' 失敗した場合
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions from the request or parsing are reported only as False.
                Return False
            End Try
        End Function

#End Region

#Region "GetAbbrConfiguration"
        ''' <summary>
        ''' Reads the abbr configuration and passes the reply to SetAddressConfiguration, which
        ''' fills DeviceDataB02.Address; GetAbbr later reads its Support and MaxValue.
        ''' </summary>
        Public Function GetAbbrConfiguration() As Boolean
            '「アドレス帳設定 ": Abbrに使用」を取得する
            Dim request As String = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", _
                                                  m_AuthKey)
            Dim i As Integer = 0
            Dim appver As Integer = 0

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", request)
                Dim response As String = m_Req.Request("AppReqGetAbbrConfiguration", i, appver, request)
                myLogger.XmlLog("GetAbbrConfiguration_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' As in the other readers, an ack that cannot be applied gives False with
                    ' m_Fault unchanged.
                    If Not CMessageUtility.SetAddressConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    '' 失敗した場合
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "isSupportAbbr"
        ''' <summary>
        ''' Abbr管理をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：Abbr管理をサポートしています。
        ''' False：Abbr管理をサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportAbbr() As Boolean
            Try
                ' Any exception while reaching or converting Support, such as a missing
                ' configuration object or an unconvertible value, makes the answer False.
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "isSupportPhotoData"
        ''' <summary>
        ''' 画像データ登録をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：画像データ登録をサポートしています。
        ''' False：画像データ登録をサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportPhotoData() As Boolean
            Dim ret As Boolean = False

            ' With no API list loaded, the answer is False rather than an exception.
            If m_SupportApiList Is Nothing Then
                Return ret
            End If

            ret = m_SupportApiList.Contains("AppReqSetPhotoData")

            Return ret
        End Function
#End Region

#Region "Smime"
#Region "isSupportGetSmime"
        ''' <summary>
        ''' getSMIMEApi対応・非対応確認
        ''' </summary>
        ''' <returns>
        ''' True：対応
        ''' False：非対応
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportGetSmime() As Boolean
            Dim ret As Boolean = False

            If m_SupportApiList Is Nothing Then
                Return ret
            End If

            ret = m_SupportApiList.Contains("AppReqGetSMime")

            Return ret
        End Function
#End Region
#Region "isSupportGetSmimeForProramKey"
        ''' <summary>
        ''' プログラムキーに対するGetSMimeが使用可能か確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportGetSmimeForProramKey() As Boolean

            '' API対応確認
            If Not isSupportGetSmime() Then
                Return False
            End If

            '' Progamkeyの提携はバージョン3.2以降
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                ' Both conditions must hold: the API is listed and the version is at least 3.2.
                Return True
            End If

            Return False

        End Function
#End Region

#Region "isSupportSetSmime"
        ''' <summary>
        ''' setSMIMEApi対応・非対応確認
        ''' </summary>
        ''' <returns>
        ''' True：対応
        ''' False：非対応
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportSetSmime() As Boolean
            Dim ret As Boolean = False

            If m_SupportApiList Is Nothing Then
                Return ret
            End If

            ret = m_SupportApiList.Contains("AppReqSetSMime")

            Return ret
        End Function
#End Region
#Region "isSupportSetSmimeForProramKey"
        ''' <summary>
        ''' プログラムキーに対するSetSMimeが使用可能か確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportSetSmimeForProramKey() As Boolean

            '' API対応確認
            If Not isSupportSetSmime() Then
                Return False
            End If

            '' Progamkeyの提携はバージョン3.2以降
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                Return True
            End If

            Return False

        End Function
#End Region
#Region "isSupportDeleteSmime"
        ''' <summary>
        ''' DeleteSMimeAPI対応・非対応確認
        ''' </summary>
        ''' <returns>
        ''' True：対応
        ''' False：非対応
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportDeleteSmime() As Boolean
            Dim ret As Boolean = False

            If m_SupportApiList Is Nothing Then
                Return ret
            End If

            ' Only the API list is checked here; there is no version condition for delete.
            ret = m_SupportApiList.Contains("AppReqDeleteSMime")

            Return ret
        End Function
#End Region
#End Region

#Region "isSupportBox"
        ''' <summary>
        ''' Box機能をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：Box機能をサポートしています。
        ''' False：Box機能をサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportBox() As Boolean
            ' Box support is read straight from the HDD installed flag, with no exception handler.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function
#End Region

#Region "isSupportInternetFax"
        ''' <summary>
        ''' インターネットファックス機能をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：インターネットファックス機能をサポートしています。
        ''' False：インターネットファックス機能をサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportInternetFax() As Boolean
            ' Internet fax support comes from the device's function flags in DeviceDataB02.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function
#End Region

#Region "IsSupportReferLicence"
        ''' <summary>
        ''' OpenAPIバージョンが3以降か判定
        ''' </summary>
        ''' <returns>True:バージョン内</returns>
        ''' <remarks>それ以前は鍵覚えていないと仮登録できなかった</remarks>
        Protected Function IsSupportReferLicence() As Boolean
            ' Only the major version counts, so 3.0 and any 3.x pass and every 2.x fails.
            If m_OapVersion.Major >= 3 Then
                Return True
            End If

            Return False
        End Function
#End Region

#Region "isSupportedSendMode"
        ''' <summary>
        ''' 対応している送信モード判断
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportedSendMode(ByVal abbr As DataObjectV67.Device.Address.CAbbr) As Boolean
            ' Email, Ftp and Smb are always accepted. Fax, Ifax, SipFax and IPAddressFax depend on
            ' the matching function flag, and Box, BoxBody and BoxFiery depend on an installed
            ' HDD. Any other mode string is rejected.
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                Case "Fax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return True
                    End If
                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    End If
                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    End If
                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    End If
                Case "Box", "BoxBody"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case Else
                    Return False
            End Select

            ' Reached when a gated mode's flag is off, because a Case that does not return falls
            ' out of the Select.
            Return False
        End Function
#End Region

#Region "isSupportGroupAbbr"
        ''' <summary>
        ''' グループAbbr管理をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：グループAbbr管理をサポートしています。
        ''' False：グループAbbr管理をサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportGroupAbbr() As Boolean
            ' Unlike isSupportAbbr, there is no exception handler here, so a missing configuration
            ' or unconvertible Support reaches the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function
#End Region

#Region "isSupportProgramKey"
        ''' <summary>
        ''' プログラムキー管理をサポートするか否かのフラグを返します。
        ''' </summary>
        ''' <returns>
        ''' True：プログラムキー管理ページをサポートしています。
        ''' False：プログラムキー管理ページをサポートしていません。
        ''' </returns>
        ''' <remarks></remarks>
        Protected Function isSupportProgramKey() As Boolean
            ' Also has no exception handler; conversion failures propagate.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function
#End Region

#Region "isMactAddress"
        ''' <summary>
        ''' Mctデバイス判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isMactAddress() As Boolean
            Dim ret As Boolean = False

            ' True as soon as any external certificate's subject e-mail address equals the admin
            ' address in DeviceDataB02; an empty certificate list gives False. String.Equals
            ' compares ordinally, so case must match.
            For i As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(i).SubjectEmailAddress.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    ret = True
                    Exit For
                End If
            Next

            Return ret
        End Function
#End Region

#Region "GetProgramKeyConfiguration"
        ''' <summary>
        ''' プログラムキー設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyConfiguration() As Boolean
            ' The reply is parsed into DeviceDataB02.Address with the same SetAddressConfiguration
            ' call that GetAbbrConfiguration uses.
            Dim request As String = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)
            Dim i As Integer = 0
            Dim appver As Integer = 0

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", request)
                Dim response As String = m_Req.Request("AppReqGetProgramKeyConfiguration", i, appver, request)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' An ack that cannot be applied returns False with m_Fault unchanged.
                    If Not CMessageUtility.SetAddressConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    '' 失敗した場合
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "GetAbbr"
        ''' <summary>
        ''' Abbr情報取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbr() As Boolean
            '全てのAbbr情報を取得する
            Dim i As Integer = 0
            ' Holds the number of entries parsed from the most recent page.
            Dim j As Integer = 0

            'アドレス帳非対応なら対象外
            If Not isSupportAbbr() Then
                ' When abbr is unsupported, the existing AbbrCollection is left as it is and
                ' success is returned.
                Return True
            End If

            ' Sent literally as the SearchKey, so the listing is not filtered by key.
            Dim searchkey As String = "None"
            Dim request1 As String
            Dim request As String
            Dim response As String

            Dim appver As Integer = 0
            Dim timeout As Integer = 0
            ' This read passes 1000 as the second integer argument, while the write calls pass 0.
            Dim timeout_ope As Integer = 1000

            ' Page size: each request asks for this many entries starting at a computed offset.
            Dim obtainMax As Integer = 100

            ' CStr(False) is "False", and LCase makes it "false", the lowercase boolean text
            ' placed in WellUse.
            Dim wellused As String = LCase(CStr(False))

            Try
                ' A new collection replaces the old one, so entries from an earlier read do not
                ' survive. After paging, box names are added only when DeviceDataB02 has a user
                ' box list.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New DataObjectV67.Device.Address.CAbbrCollection

                Dim tmpAbbr As DataObjectV67.Device.Address.CAbbr
                ' Prefills one default entry per slot, numbered 1 through MaxValue, before any
                ' reply is parsed. A non-numeric MaxValue makes Integer.Parse throw, and the
                ' method returns False.
                For i = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    tmpAbbr = New DataObjectV67.Device.Address.CAbbr
                    tmpAbbr.SetDefault(True)

                    tmpAbbr.AbbrNo = i.ToString

                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(tmpAbbr.Copy)
                Next

                ' At most 20 pages are read, with Start = (i-1)*100 + 1. Page 3, for example,
                ' starts at 201, so the reads cover offsets 1 through 2000.
                For i = 1 To 20
                    request1 = "<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>"
                    ' Placeholders 0 to 4 are auth key, search key, well-use flag, start offset
                    ' and page length.
                    request = String.Format(request1, m_AuthKey, searchkey, wellused, (i - 1) * obtainMax + 1, obtainMax)

                    myLogger.XmlLog("GetAbbr_In", request)
                    response = m_Req.Request("AppReqGetAbbr", timeout, timeout_ope, request)
                    myLogger.XmlLog("GetAbbr_Out", response)
                    m_Response = response

                    If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                        'abbrの個数を取得
                        j = CMessageUtility.SetAbbrList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)

                        ' A page shorter than obtainMax ends paging. With 250 entries, the pages
                        ' return 100, 100 and 50, and the loop stops after the third. With exactly
                        ' 200, a fourth request returns fewer than 100 and ends it.
                        If (j < obtainMax) Then
                            Exit For
                        End If
                    Else
                        '' 失敗した場合
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        ' A rejected page aborts the read, and entries parsed from earlier pages
                        ' stay in the new collection.
                        Return False
                    End If
                Next

                ''BOXNameの付与
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    '' ボックスNoが登録されていればBOX名を設定する。
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                                     m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' Exceptions, including a failed MaxValue parse, are reported only as False.
                Return False
            End Try
        End Function
#End Region

#Region "GetAbbrSmime"
        ''' <summary>
        ''' Runs after GetAbbr and fetches S/MIME data only for entries in DeviceDataB02's
        ''' collection that report one.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean
            'アドレス帳非対応なら対象外
            If Not isSupportAbbr() Then
                Return True
            End If

            'getSMimeApi非対応なら対象外
            If Not isSupportGetSmime() Then
                ' Returns True, not False, when the API is missing, so the sequence treats the
                ' step as skipped.
                Return True
            End If

            Dim wellused As Boolean = False
            Dim timeout As Integer = 0
            Dim timeoutOpe As Integer = 1000

            Dim abbr As DataObjectV67.Device.Address.CAbbr
            Dim request As String
            Dim response As String

            Dim tmp As String = ""
            Try
                Dim j As Integer
                ' Each entry is checked; only those whose address info reports S/MIME get a
                ' request.
                For j = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(j)

                    ' SMIME抽出
                    '実機DB02にS/MIMEが登録されていれば取得して差し替える
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        ' An exception for one entry is caught by the inner handler and the loop
                        ' moves to the next entry; only a non-ack reply stops the method.
                        Try
                            ' The file name combines the abbr number with m_rnd.Next() under
                            ' m_DataFolder, and any file already at that path is removed first.
                            tmp = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())
                            If System.IO.File.Exists(tmp) Then
                                System.IO.File.Delete(tmp)
                            End If

                            request = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", _
                                                    m_AuthKey, "Abbr", abbr.AbbrNo)

                            myLogger.XmlLog("GetAbbrSmime_In", request)
                            ' This overload also takes the temp path and the wellused flag; the
                            ' path is then logged as the attachment file and handed to
                            ' SetAbbrSmime.
                            response = m_Req.Request("AppReqGetSMime", timeout, timeoutOpe, request, tmp, wellused)
                            myLogger.XmlLog("GetAbbrSmime_Out", response)
                            m_Response = response

                            myLogger.log(tmp, "GetAbbrSmime_AttachmentFile", "")

                            If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                                ' The reply and the temp file are applied to this abbr while the
                                ' file still exists, before the Finally deletes it.
                                CMessageUtility.SetAbbrSmime(response, m_MessageNamespace, tmp, abbr)
                            Else
                                '' 失敗した場合
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()

                                ' The Finally block still runs on this return, so the temp file is
                                ' removed even when the method stops here.
                                Return False
                            End If
                        Catch ex As Exception
                        Finally
                            ' Deletes the temp file after every entry, whether the request
                            ' succeeded, was rejected or threw.
                            If System.IO.File.Exists(tmp) Then
                                System.IO.File.Delete(tmp)
                            End If
                        End Try
                    End If
                Next

                ' Success is logged once after the loop, even when no entry had S/MIME data.
                log("Get_SMIME", True)

                abbr = Nothing

                Return True
            Catch ex As Exception
                ' Covers exceptions outside the per-entry handler, such as a missing
                ' AbbrCollection.
                Return False
            End Try

        End Function
#End Region

    End Class

End Namespace
