' Reads address-book entries, program key configuration, authentication capability and the S/MIME
' and photo attachments of entries from a device into DeviceDataB02, and writes changed program
' page names from DeviceData back to the device. Every exchange follows one pattern: build an XML
' request string, log it, send it through m_Req.Request, keep the reply in m_Response, and on a
' reply that is not an ACK store the fault in m_Fault and call GetOpenApiError. The isSupport
' helpers gate the public methods on the supported API list, the OAP version, Support flags and
' installed options, and most gated methods return True when a feature is missing. GetAbbr needs
' AbbrConfiguration.MaxValue and Support already set in DeviceDataB02.Address. GetAbbrSmime and
' GetAbbrPhoto walk the AbbrCollection that GetAbbr builds.
Imports System.Collections.Specialized
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV55

Namespace SdkLibV55.ComSequence
#Region "デバイス書込み処理"
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Sends one AppReqSetProgramPageName per page whose entry in DeviceData differs from the
        ''' entry at the same index in DeviceDataB02, so pages that are unchanged cause no traffic.
        ''' It returns True when the API is unsupported, when the list is Nothing, or when every
        ''' needed write is acknowledged. It stops at the first rejected write and returns False, so
        ''' later pages stay unwritten.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean
            ' A device that does not list this API is treated as having nothing to write, not as a
            ' failure.
            If Not Me.m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If

            Dim i As Integer
            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            If (Me.m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing) Then
                Return True
            End If

            Dim setprogrampagenameStr As String = DRADEVIO.bt.psa.v4.SdkLibV55.Logger.CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' This suffix makes the status read as a position out of the total. For the third page
            ' of 10 the event text is the resource message followed by "3/10".
            Dim totalNumStr As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

            Try
                For i = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' Indexes both lists at the same position. If the DeviceDataB02 list is
                    ' shorter, the indexing throws, and the Catch below turns that into a False
                    ' result.
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i)) Then
                        RaiseEvent NowExcutingStatus(setprogrampagenameStr & (i + 1) & totalNumStr)
                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                            Dim request As String = String.Format( _
                                                "<AppReqSetProgramPageName>" & _
                                                "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<Index>{1}</Index>" & _
                                                "<Name>{2}</Name>" & _
                                                "<LockKey>{3}</LockKey>" & _
                                                "</AppReqSetProgramPageName>", _
                                                Me.m_AuthKey, _
                                                .Index, _
                                                CMessageUtility.ToSafeHtml(.Name), _
                                                Me.m_LockKey _
                            )
                            myLogger.XmlLog("WriteProgramPageName_In", request)
                            Dim response As String = Me.m_Req.Request("AppReqSetProgramPageName", timeout, retry, request)
                            myLogger.XmlLog("WriteProgramPageName_Out", response)
                            ' m_Response always holds the latest reply, so after a failure it
                            ' holds the reply for the page that failed.
                            Me.m_Response = response

                            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                                log("WriteProgramPageName", True)
                            Else
                                ' m_Fault must be set before GetOpenApiError is called, and the
                                ' same order is used by every method in this file.
                                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                GetOpenApiError()
                                log("WriteProgramPageName", False)
                                Return False
                            End If
                        End With
                    End If
                Next
                Return True
            Catch ex As Exception
                log("WriteProgramPageName", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 認証設定情報取得
        ''' </summary>
        ''' <returns></returns>
        Public Function GetAuthCapability() As Boolean
            ' This is the only request in this file sent without OperatorInfo or an AuthKey.
            Dim request As String = "<AppReqGetAuthCapability />"
            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            Try
                myLogger.XmlLog("GetAuthCapability_In", request)
                Dim response As String = Me.m_Req.Request("AppReqGetAuthCapability", timeout, retry, request)
                myLogger.XmlLog("GetAuthCapability_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' A reply that is an ACK can still fail here if SetAuthCapability cannot fill
                    ' DeviceDataB02.Authentication.AuthCapability from it, and that also returns
                    ' False.
                    If (Not CMessageUtility.SetAuthCapability(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCapability)) Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳情報取得
        ''' </summary>
        ''' <returns></returns>
        Public Function GetAbbrConfiguration() As Boolean
            ' The reply fills DeviceDataB02.Address through SetAddressConfiguration. GetAbbr
            ' relies on that Address data for its Support flag and MaxValue.
            Dim request As String = String.Format( _
                            "<AppReqGetAbbrConfiguration>" & "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetAbbrConfiguration>", _
                            Me.m_AuthKey)
            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", request)
                Dim response As String = Me.m_Req.Request("AppReqGetAbbrConfiguration", timeout, retry, request)
                myLogger.XmlLog("GetAbbrConfiguration_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' If the parse fails, the method returns False without setting m_Fault, so
                    ' callers cannot tell this case apart from a NAK by m_Fault alone.
                    If (Not CMessageUtility.SetAddressConfiguration(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address)) Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳が対応かどうか判断する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportAbbr() As Boolean
            Try
                ' Any conversion failure of the Support value, such as text that is not a Boolean,
                ' returns False, so the address book is then treated as unsupported.
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' PhotoData対応かを判断する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportPhotoData() As Boolean
            ' A list that was never loaded means no optional API is supported. The same guard
            ' appears in each list-based helper below.
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        ''' <summary>
        ''' GetSMime対応かを確認する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If Not isSupportGetSmime() Then
                Return False
            End If
            'Version 3.2未満ならSMIME設定データはプログラムキーに無いので取得できる条件を返す
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' SetSMime対応かを確認する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then
                Return False
            End If
            'Version 3.2未満なら書込みデータのSMIME設定,アウトイベントSMIME設定にはICCプロファイル設定の項目が無いので書き込める条件を返す
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' DeleteSMime対応かを確認する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        Protected Function isSupportBox() As Boolean
            ' Box support here means only that the HDD option is installed.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function
        Protected Function isSupportInternetFax() As Boolean
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        Protected Function IsSupportReferLicence() As Boolean
            ' Only the major version counts, so every 3.x and later version passes, and any 2.x
            ' version fails.
            If m_OapVersion.Major >= 3 Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' Decides whether an entry's send mode can be used on this device. Email, Ftp and Smb are
        ''' always accepted. Fax-type and box-type modes need the matching device function or an
        ''' installed HDD, and an unknown mode returns False.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                Case "Fax"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        ' When the flag is false, control leaves the Select and reaches the final
                        ' Return False. The same holds for every conditional case below.
                        Return True
                    End If
                Case "Ifax"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    End If
                Case "SipFax"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    End If
                Case "IPAddressFax"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    End If
                ' All three box modes depend on the same HDD check, the one isSupportBox uses.
                Case "Box"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case "BoxBody"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case "BoxFiery"
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case Else
                    Return False
            End Select
            Return False
        End Function

        ''' <summary>
        ''' グループアドレス帳が対応かどうかを判断する
        ''' </summary>
        ''' <returns></returns>
        Protected Function isSupportGroupAbbr() As Boolean
            ' Unlike isSupportAbbr, this has no Try, so a Support value that cannot be converted
            ' throws to the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' メールアドレスエラーの原因がMACアドレスかどうか判定する
        ''' </summary>
        ''' <returns>true:MACアドレス／false:不正なアドレス</returns>
        ''' <remarks></remarks>
        Protected Function isMactAddress() As Boolean
            ' Returns True as soon as any external certificate's subject e-mail address equals the
            ' administrator address. An empty certificate list gives False.
            Dim ret As Boolean = False
            For i As Integer = 0 To Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                If Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(i).SubjectEmailAddress.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    ret = True
                    Exit For
                End If
            Next i
            Return ret
        End Function

        Public Function GetProgramKeyConfiguration() As Boolean
            ' Has the same shape as GetAbbrConfiguration and passes its reply to the same
            ' SetAddressConfiguration into DeviceDataB02.Address.
            Dim request As String = String.Format( _
                            "<AppReqGetProgramKeyConfiguration>" & "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetProgramKeyConfiguration>", _
                            Me.m_AuthKey)
            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", request)
                Dim response As String = Me.m_Req.Request("AppReqGetProgramKeyConfiguration", timeout, retry, request)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    If (Not CMessageUtility.SetAddressConfiguration(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address)) Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds the device's address book in DeviceDataB02 from scratch. It first creates one
        ''' default entry for every number from 1 to MaxValue, then reads the book in pages of 100
        ''' with SetAbbrList. After that it copies box names into the entries when a user box list
        ''' is already loaded.
        ''' </summary>
        Public Function GetAbbr() As Boolean

            If Me.isSupportAbbr = False Then
                Return True
            End If

            Dim timeout As Integer = 0
            ' "None" and "false" are sent as the SearchKey and WellUse values, so the request is
            ' not narrowed by a search key.
            Dim searchkey As String = "None"
            Dim wellUse As String = "false"

            ' count (1000) goes in the same argument position that the other methods use for their
            ' retry value.
            Dim count As Integer = 1000
            Dim maxCount As Integer = 100
            Dim p As Integer

            Dim abbr As CAbbr
            Dim request As String
            Dim response As String
            Dim returnCnt As Integer

            Try
                ' Replacing the collection means a failed read leaves a partially filled new
                ' collection, not the old data.
                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection
                ' MaxValue must parse as an integer. Otherwise Int32.Parse throws, and the method
                ' returns False before any request is sent. A MaxValue of 0 leaves the collection
                ' empty.
                For i As Integer = 1 To CInt(Int32.Parse(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue))
                    abbr = New CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = i.ToString
                    ' A copy is added, so each slot holds its own object even though the abbr
                    ' variable is reused on each pass.
                    Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy)
                Next
                ' Page p starts at offset (p-1)*100+1. For example, p=1 reads entries 1 to 100 and
                ' p=3 starts at 201.
                p = 1
                Do
                    request = String.Format( _
                        "<AppReqGetAbbr>" & _
                                "<OperatorInfo>" & _
                                    "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<AbbrListCondition>" & _
                                    "<SearchKey>{1}</SearchKey>" & _
                                    "<WellUse>{2}</WellUse>" & _
                                    "<ObtainCondition>" & _
                                        "<Type>OffsetList</Type>" & _
                                        "<OffsetRange>" & _
                                            "<Start>{3}</Start>" & _
                                            "<Length>{4}</Length>" & _
                                        "</OffsetRange>" & _
                                    "</ObtainCondition>" & _
                                    "<BackUp>true</BackUp>" & _
                                    "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" & _
                                "</AbbrListCondition>" & _
                        "</AppReqGetAbbr>" _
                        , m_AuthKey _
                        , searchkey _
                        , wellUse _
                        , (p - 1) * maxCount + 1 _
                        , maxCount _
                    )
                    myLogger.XmlLog("GetAbbr_In", request)
                    response = Me.m_Req.Request("AppReqGetAbbr", timeout, count, request)
                    myLogger.XmlLog("GetAbbr_Out", response)
                    Me.m_Response = response

                    If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                        returnCnt = CMessageUtility.SetAbbrList(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' A short page (fewer than 100 entries returned) is taken as the last
                        ' page. A full page moves on to the next offset.
                        If returnCnt < maxCount Then
                            Exit Do
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                    p += 1
                Loop While p <= 20

                ' Box names are only applied when the user box list was read before this call.
                ' Otherwise the entries keep whatever SetAbbrList set.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    CMessageUtility.SetBoxNameToAbbr(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' For each entry in AbbrCollection that reports S/MIME data, it downloads the attachment
        ''' to a temporary file and passes that file to SetAbbrSmime. The temporary file is deleted
        ''' afterwards, whatever the outcome.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportGetSmime() Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retry As Integer = 1000
            Dim blnPrintContinue As Boolean = False

            Dim request As String
            Dim response As String
            Dim abbr As CAbbr
            Dim iPos As Integer
            Dim filename As String = ""

            Try
                For iPos = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(iPos)
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The file name combines the entry number and a random value from
                            ' m_rnd, so repeated calls for the same entry use different names
                            ' inside m_DataFolder.
                            filename = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)

                            ' Removes a leftover file of the same name, so the attachment written
                            ' by Request is the only content.
                            If File.Exists(filename) Then File.Delete(filename)

                            request = String.Format("<AppReqGetSMime>" & _
                                            "<OperatorInfo>" & _
                                            "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<AddressType>{1}</AddressType>" & _
                                            "<AddressNo>{2}</AddressNo>" & _
                                            "</AppReqGetSMime>" _
                                            , m_AuthKey _
                                            , "Abbr" _
                                            , abbr.AbbrNo _
                            )
                            myLogger.XmlLog("GetAbbrSmime_In", request)
                            ' The extra arguments give Request the file path into which the
                            ' attachment is written, along with the blnPrintContinue flag.
                            response = m_Req.Request("AppReqGetSMime", timeout, retry, request, filename, blnPrintContinue)
                            myLogger.XmlLog("GetAbbrSmime_Out", response)
                            Me.m_Response = response

                            myLogger.log(filename, "GetAbbrSmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                                CMessageUtility.SetAbbrSmime(response, Me.m_MessageNamespace, filename, abbr)
                            Else
                                log("Get_SMIME", False)
                                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                GetOpenApiError()
                                ' The Finally below still runs on this Return, so the temporary
                                ' file is removed before the method exits with False.
                                Return False
                            End If
                        Catch ex As Exception
                            log("Get_SMIME", False)
                        Finally
                            If File.Exists(filename) Then File.Delete(filename)
                        End Try
                    End If
                Next
                ' The success log and True result are reached whenever no entry was rejected with
                ' a NAK, even if some entries threw along the way.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same per-entry download pattern as GetAbbrSmime, but for photo data. It is
        ''' gated on the AppReqSetPhotoData API being listed, and it requests the photo of each
        ''' public-address entry that reports one.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportPhotoData() Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retry As Integer = 1000
            Dim blnPrintContinue As Boolean = False

            Dim request As String
            Dim response As String
            Dim abbr As CAbbr
            Dim iPos As Integer
            Dim filename As String = ""

            Try
                For iPos = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(iPos)
                    If abbr.SendConfiguration.AddressInfo.IsPhotoExist Then
                        Try
                            filename = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)

                            If File.Exists(filename) Then File.Delete(filename)

                            request = String.Format("<AppReqGetPhotoData>" & _
                                            "<OperatorInfo>" & _
                                            "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<AddressKind>Public</AddressKind>" & _
                                            "<AddressNo>{1}</AddressNo>" & _
                                            "</AppReqGetPhotoData>" _
                                            , m_AuthKey _
                                            , abbr.AbbrNo _
                            )
                            myLogger.XmlLog("GetAbbrPhoto_In", request)
                            response = m_Req.Request("AppReqGetPhotoData", timeout, retry, request, filename, blnPrintContinue)
                            myLogger.XmlLog("GetAbbrPhoto_Out", response)
                            Me.m_Response = response

                            myLogger.log(filename, "GetAbbrPhoto_AttachmentFile", "")

                            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                                ' Success is logged before SetAbbrPhoto runs. If SetAbbrPhoto then
                                ' throws, the Catch below logs a failure for the same entry.
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                CMessageUtility.SetAbbrPhoto(response, Me.m_MessageNamespace, filename, abbr)
                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                        Finally
                            If File.Exists(filename) Then File.Delete(filename)
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Downloads the S/MIME data of each program key that reports it. The call is gated on
        ''' address-book support and on the 3.2 version check, not on isSupportProgramKey. It walks
        ''' ProgramKeyCollection, which must already be filled because nothing in this method loads
        ''' it.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportGetSmimeForProramKey() Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retry As Integer = 1000
            Dim blnPrintContinue As Boolean = False

            Dim request As String
            Dim response As String
            Dim programkey As CProgramKey
            Dim iPos As Integer
            Dim filename As String = ""

            Try
                For iPos = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    programkey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(iPos)
                    If programkey.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The file name uses the program key number and a random value, so it
                            ' is kept apart from the address-book temporary files in the same
                            ' folder.
                            filename = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", programkey.KeyNo, m_rnd.Next)

                            If File.Exists(filename) Then File.Delete(filename)

                            request = String.Format("<AppReqGetSMime>" & _
                                            "<OperatorInfo>" & _
                                            "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<AddressType>{1}</AddressType>" & _
                                            "<AddressNo>{2}</AddressNo>" & _
                                            "</AppReqGetSMime>" _
                                            , m_AuthKey _
                                            , "ProgramKey" _
                                            , programkey.KeyNo _
                            )
                            myLogger.XmlLog("GetProgramKeySmime_In", request)
                            response = m_Req.Request("AppReqGetSMime", timeout, retry, request, filename, blnPrintContinue)
                            myLogger.XmlLog("GetProgramKeySmime_Out", response)
                            Me.m_Response = response

                            myLogger.log(filename, "GetProgramKeySmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                                ' Here too, success is logged before SetProgramKeySmime parses the
                                ' file, so a parse exception adds a second, failed log line for
                                ' the same key.
                                log("GetProgramKeySmime", True, programkey.KeyNo)
                                CMessageUtility.SetProgramKeySmime(response, Me.m_MessageNamespace, filename, programkey)
                            Else
                                log("GetProgramKeySmime", False, programkey.KeyNo)
                                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' As in the other download loops, an exception here skips only this
                            ' key, and the method can still return True.
                            log("GetProgramKeySmime", False, programkey.KeyNo)
                        Finally
                            If File.Exists(filename) Then File.Delete(filename)
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
#End Region
End Namespace
