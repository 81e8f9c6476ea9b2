' Sends per-address and per-user data to a device as XML request messages: S/MIME certificates for
' abbreviated-dial addresses and program keys, address photos, deletion of user authentication
' data, and a packaged CSV upload of user authentication data. Each public method first checks
' device support and returns True when the feature is not supported. For each eligible item, the
' loops write the payload to a temporary attachment file under m_DataFolder, build XML with
' m_AuthKey and m_LockKey, log it with the key masked, send it through m_Req.Request, and then
' delete the file. A response is tested with CMessageUtility.IsAck; on the first non-ack the fault
' goes into m_Fault, GetOpenApiError runs, and the method returns False without sending the
' remaining items. m_Response keeps the last raw response, and NowExcutingStatus carries the start
' message name and the per-item "n/total" progress text.
#Region " Imports "

Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger

#End Region

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " AbbrSmime Process "

        ''' <summary>
        ''' ë≠êMêÊÉAÉhÉåÉXSMimeèÍïÒê›íË
        ''' </summary>
        ''' <param name="SMimeList">SMimeSETÉäÉXÉg</param>
        ''' <returns>True:ê¨å˜ False:é∏îs</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrSmime(ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean

            '-- ëŒâûñ¢ëŒâûîªíË
            If Not isSupportAbbr() Then
                ' An unsupported feature counts as success, so the caller gets the same True as
                ' after a completed write.
                Return True
            End If

            If Not isSupportSetSmime() Then
                Return True
            End If

            ' A Nothing or empty list means there is nothing to send, so the result is True. This
            ' check must come before SMimeList.Count is read for the progress text below, because
            ' that read would throw on Nothing.
            If SMimeList Is Nothing Then
                Return True
            ElseIf SMimeList.Count = 0 Then
                Return True
            End If

            '' êßå‰ÉpÉâÉÅÅ[É^Ç≈Ç±Ç±Çïœçsâ¬î\
            Dim paramIndex As Integer = 0
            ' paramIndex and paramMaxList are passed unchanged to m_Req.Request for every item in
            ' the loop.
            Dim paramMaxList As Integer = 1000
            Dim paramIsImmediateUpdate As Boolean = False

            Dim errCount As Integer = 0

            '' Requestï∂éöóÒê∂ê¨
            Dim dataSize As Integer = Nothing

            '' SMimeÉfÅ[É^í ímClass
            Dim smimedata As CSMimeSetting

            ' The progress text is this resource message followed by a 1-based counter and the
            ' total. For example, the third of 5 entries produces the message followed by "3/5".
            Dim strExecing As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim listCount As String = "/" & CStr(SMimeList.Count)
            Try
                For count As Integer = 0 To SMimeList.Count - 1

                    RaiseEvent NowExcutingStatus(strExecing & CStr(count + 1) & listCount)

                    smimedata = SMimeList.Item(count)

                    Dim strSmimeAttachment As String
                    ' The temporary name joins AddressNo and a random number from m_rnd with no
                    ' separator. For example, AddressNo 12 and random 4057 give
                    ' "abbrcerttemp_124057.bin". The next call writes CertData to that file, and
                    ' dataSize is the value placed in CertSize below.
                    strSmimeAttachment = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", smimedata.AddressNo, m_rnd.Next())
                    '' ìKêKÉtÉ@ÉCÉãê∂ê¨
                    CMessageUtility.MakeAttachDataFile(strSmimeAttachment, smimedata.CertData, dataSize)


                    '' Message
                    Dim requestStr As String = "<AppReqSetSMime>" & _
                                    "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<AddressType>{2}</AddressType>" & _
                                    "<AddressNo>{3}</AddressNo>" & _
                                    "<CertSize>{4}</CertSize>" & _
                                    "</AppReqSetSMime>"
                    ' Placeholders 0 and 1 come from the session fields. Placeholders 2 to 4 come
                    ' from the current list entry and the size of the attachment file.
                    requestStr = String.Format(requestStr, _
                                               m_AuthKey, _
                                               m_LockKey, _
                                               smimedata.AddressType, _
                                               smimedata.AddressNo, _
                                               dataSize)
                    ' The log copy replaces every occurrence of m_AuthKey with "****". Only the
                    ' logged text changes; requestStr is sent with the real key.
                    myLogger.XmlLog("WriteAbbrSmime_In", Replace(requestStr, m_AuthKey, "****"))

                    '' Request

                    Dim isNewFile As Boolean = True

                    ' The message name, index, limit, XML body and attachment path go to the
                    ' request object together, and the device's raw XML reply comes back as a
                    ' string.
                    Dim responseStr As String = m_Req.Request("AppReqSetSMime", _
                                                              paramIndex, _
                                                              paramMaxList, _
                                                              requestStr, _
                                                              strSmimeAttachment, _
                                                              isNewFile)

                    myLogger.XmlLog("WriteAbbrSmime_Out", responseStr)
                    ' m_Response is overwritten on each item, so after the method returns it holds
                    ' the reply to the last request that was sent.
                    m_Response = responseStr

                    myLogger.log(strSmimeAttachment, "WriteAbbrSmime_AttachmentFile", "")

                    '' ìKêKÉtÉ@ÉCÉãçÌèú
                    Try
                        ' Deletion has its own Try with an empty Catch, so a locked or
                        ' already-removed file cannot turn a device-side result into an exception.
                        ' The file is removed before the reply is judged.
                        If IO.File.Exists(strSmimeAttachment) Then
                            IO.File.Delete(strSmimeAttachment)
                        End If
                    Catch ex As Exception
                    End Try

                    '' Response
                    If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                        ' On an acknowledgement the entry is logged as registered with its
                        ' AddressNo, and the loop moves on to the next entry.
                        log("Regist_SMIME", True, smimedata.AddressNo)
                        errCount += 1
                    Else
                        Dim errString As String = ""
                        ' Errors while reading the fault are swallowed, so the failure path still
                        ' logs and returns False even if the reply cannot be parsed as a fault.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        ' m_Fault is tested before detail.Result is dereferenced.
                        If m_Fault IsNot Nothing Then
                            errString = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("Regist_SMIME", False, smimedata.AddressNo)
                        ' The first rejected entry ends the whole run. Entries before it stay
                        ' written on the device, and entries after it are not sent.
                        Return False
                    End If

                Next

                '' ëóêMÉXÉeÅ[É^ÉXîªíË
                Return True

            Catch ex As Exception
                ' Any exception from file creation, request building, sending or logging is
                ' reported as a logged "Exception" and a False result.
                Dim exMessage As String = ex.Message
                log("WriteAbbrSmime", False, "Exception")
                Return False

            Finally
                smimedata = Nothing
            End Try

        End Function

        ''' <summary>
        ''' ìoò^ç◊é“é¿ëÃèÓïÒèëè±èàóù
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns>âÊëúèÓïÒêÆçá</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrPhotoData(ByVal abbrList As DataObjectV65.Device.Address.CAbbrCollection) As Boolean

            '-- ëŒâûñ¢ëŒâûîªíË
            If Not isSupportAbbr() Then
                ' An unsupported feature counts as success, as in the S/MIME write.
                Return True
            End If

            ' A device without photo support also returns True without sending anything.
            If Not isSupportPhotoData() Then
                Return True
            End If


            '' âÊëúèëÇ´çûÇ›êÆçáÇ™"Success"Ç»ÇÁÇŒCREQÇΩÇ∏ÇµÇƒîÇØÇÈ
            Dim indexPoint As Integer = 0
            ' indexPoint and max are handed unchanged to m_Req.Request for each photo.
            Dim max As Integer = 1000
            Dim isNewFile As Boolean = False

            Dim errCount As Integer = 0

            ' Only the start notification depends on MsgVersion: version 4 announces
            ' "AppReqSetPhotoData" and any other version announces "AppReqSetAddressData". The
            ' request sent below is "AppReqSetPhotoData" in both cases.
            SetStartCallBack(IIf(m_Req.MsgVersion = 4, "AppReqSetPhotoData", "AppReqSetAddressData"))

            Dim dataSize As Integer
            Dim strPhotoPath As String
            ' Despite its name, strCertData holds the entry's photo data string, which becomes the
            ' attachment.
            Dim strCertData As String
            Dim strTarget As String = DRADEVIO.bt.psa.v4.SdkLibV65.Logger.CResourceUtility.GetResourceMessage("SetPhotoDataMsg")

            Dim listCount As String = "/" & CStr(abbrList.Count)

            Dim abbr As CAbbr
            Try
                For count As Integer = 0 To abbrList.Count - 1

                    abbr = abbrList.Item(count)

                    '¡ìoòÀÇ©ÇÁêVãKìoò^ì«Ç›çûÇ›Ç≈ÅAèëÇ´çûÇ›ëŒè€ÇæÇ¡ÇΩèÍçáÇæÇØÉèÅ[ÉNÇÉNÉäÉAÉâÉCÉìÉgì‡Ç≈à€â£

                    Select Case abbr.SendConfiguration.AddressInfo.PhotoEditFlag
                        ' Only entries whose photo edit flag is Appended or Modified are written.
                        ' Every other flag reaches Case Else and is skipped.
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            'èëÇ´çûÇ›ëŒè€ÇæÇ¡ÇΩÇÁ X

                            strCertData = abbr.SendConfiguration.AddressInfo.PhotoData

                            ' An entry marked for writing but with no photo data is skipped
                            ' without a request or a status event.
                            If strCertData Is Nothing OrElse strCertData.Length <= 0 Then
                                '' èëÇ´çûÇ›ëŒè€äOÇ©ÅAÇ©Ç™ãÛèÛë‘
                                Continue For

                            End If

                        Case Else
                            Continue For

                    End Select

                    ' The status is raised only for entries that pass the filter, but the counter
                    ' uses the collection index. For example, if only entries 1 and 3 of 4
                    ' qualify, the texts are "1/4" and then "3/4".
                    RaiseEvent NowExcutingStatus(strTarget & CStr(count + 1) & listCount)

                    ' The temporary name joins AbbrNo and a random number, in the same pattern as
                    ' the certificate files.
                    strPhotoPath = String.Format(m_DataFolder & "\abbrphototemp_{0}{1}.bin", abbr.AbbrNo, m_rnd.Next())
                    CMessageUtility.MakeAttachDataFile(strPhotoPath, strCertData, dataSize)

                    ' AddressKind is always Public here. AddressNo carries the entry's AbbrNo, and
                    ' PhotoSize carries the dataSize used with the attachment file.
                    Dim requestStr As String = "<AppReqSetPhotoData>" & _
                                                 "<OperatorInfo>" & _
                                                   "<AuthKey>{0}</AuthKey>" & _
                                                 "</OperatorInfo>" & _
                                                 "<LockKey>{1}</LockKey>" & _
                                                 "<AddressKind>Public</AddressKind>" & _
                                                 "<AddressNo>{2}</AddressNo>" & _
                                                 "<PhotoSize>{3}</PhotoSize>" & _
                                               "</AppReqSetPhotoData>"

                    requestStr = String.Format(requestStr, _
                                               m_AuthKey, _
                                               m_LockKey, _
                                               abbr.AbbrNo, _
                                               dataSize)

                    ' isAttachment is passed in the same final position where the S/MIME writes
                    ' pass isNewFile.
                    Dim isAttachment As Boolean = True

                    myLogger.XmlLog("WriteAbbrPhotoData_In", Replace(requestStr, m_AuthKey, "****"))

                    ' The reply is the raw XML string that is checked for an acknowledgement
                    ' below.
                    Dim responseStr As String = m_Req.Request("AppReqSetPhotoData", _
                                                              indexPoint, _
                                                              max, _
                                                              requestStr, _
                                                              strPhotoPath, _
                                                              isAttachment)

                    myLogger.XmlLog("WriteAbbrPhotoData_Out", responseStr)
                    m_Response = responseStr

                    myLogger.log(strPhotoPath, "WriteAbbrPhotoData_AttachmentFile", "")

                    '' ìKêKÉtÉ@ÉCÉãçÌèú
                    Try
                        ' This deletion uses the same swallowed-error cleanup as the certificate
                        ' write, and it happens before the reply is judged.
                        If IO.File.Exists(strPhotoPath) Then
                            IO.File.Delete(strPhotoPath)
                        End If
                    Catch ex As Exception
                    End Try

                    '' âÊëúèÔêøèëÇ´çûÇ›
                    If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                        ' On an acknowledgement the photo write is logged as successful under the
                        ' "Photo" resource text.
                        errCount += 1

                        '-- Status ÉçÉOèoóÕ
                        log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))

                    Else
                        Dim errString As String = ""

                        ' Fault parsing errors are swallowed, so a malformed reply still leads to
                        ' the logged failure and the False return.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                            GetOpenApiError()                 'External Error
                        Catch ex As Exception
                        End Try

                        If m_Fault IsNot Nothing Then
                            errString = m_Fault.detail.Result.ErrorDetails
                        End If

                        '-- Status ÉçÉOèoóÕ
                        log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))

                        ' A rejected photo stops the loop; later entries in abbrList are not sent.
                        Return False
                    End If

                Next

                '' ëóêMÉXÉeÅ[É^ÉXîªíË
                Return True

            Catch ex As Exception
                ' Exceptions inside the loop become a logged "Exception" and a False result.
                Dim exMessage As String = ex.Message
                log("WriteAbbrPhoto", False, "Exception")
                Return False
            End Try

        End Function
#End Region


#Region " ProgramKey "

        ''' <summary>
        ''' ÉvÉçÉOÉâÉÄÉLÅ[èÓïÒç◊é“èëè±èàóù
        ''' </summary>
        ''' <param name="executedCount">èàóùçœÇ›êî ìoò^åãâ ï‘ãpóp</param>
        ''' <returns>True:ê¨å˜ False:é∏îs</returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            '-- ëŒâûîªíË
            If Not isSupportProgramKey() Then
                ' An unsupported program key feature is treated as success.
                Return True
            End If

            ' A device that cannot set S/MIME for program keys also returns True, and
            ' executedCount is left untouched because the Try below is never entered.
            If Not isSupportSetSmimeForProramKey() Then
                Return True
            End If

            '' êßå‰ÉpÉâÉÅÅ[É^Ç≈Ç±Ç±Çïœçsâ¬î\
            Dim paramIndex As Integer = 0
            ' These values go unchanged to each request, as in the abbreviated-address S/MIME
            ' write.
            Dim paramMaxList As Integer = 1000
            Dim paramIsImmediateUpdate As Boolean = False

            Dim errCount As Integer = 0

            '' Requestï∂éöóÒê∂ê¨
            Dim dataSize As Integer

            '-- Start CallBackí ímë—êM
            SetStartCallBack(IIf(m_Req.MsgVersion = 4, "AppReqSetSMime", "AppReqSetAddressData"))

            Try
                ' The keys come from m_targetDevice.DeviceData rather than from a parameter, so
                ' the device data must already be loaded. A missing link in that chain throws
                ' inside the Try and ends in False.
                For count As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1

                    Dim progKey As CProgramKey
                    progKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(count)

                    '¡ìoòÀÇ©ÇÁêVãKìoò^ì«Ç›çûÇ›Ç≈ÅAèëÇ´çûÇ›ëŒè€ÇæÇ¡ÇΩèÍçáÇæÇØÉèÅ[ÉNÇÉNÉäÉAÉâÉCÉìÉgì‡Ç≈à€â£
                    If progKey.EditFlag = CEnumDefine.EEditFlag.Modified OrElse _
                       progKey.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        'èëÇ´çûÇ›ëŒè€ÇæÇ¡ÇΩÇÁ
                    Else
                        ' Keys that are neither Modified nor Appended are skipped without a
                        ' request.
                        Continue For
                    End If


                    Dim certBin As String
                    ' The certificate is read from the key's send configuration. A key with no
                    ' certificate, or an empty one, is skipped on the next lines.
                    certBin = progKey.SendConfiguration.AddressInfo.CertificationData()
                    If certBin Is Nothing OrElse certBin.Length <= 0 Then
                        '' èëÇ´çûÇ›ëŒè€äOÇ©ÅAÇ©Ç™ãÛèÛë‘
                        Continue For
                    End If


                    Dim strSmimeAttachment As String
                    ' The temporary name joins KeyNo and a random number, so two keys with the
                    ' same number are unlikely to reuse a file name.
                    strSmimeAttachment = String.Format(m_DataFolder & "\progrcerttemp_{0}{1}.bin", progKey.KeyNo, m_rnd.Next())
                    '' ìKêKÉtÉ@ÉCÉãê∂ê¨
                    CMessageUtility.MakeAttachDataFile(strSmimeAttachment, certBin, dataSize)

                    '' Message
                    Dim requestStr As String = "<AppReqSetSMime>" & _
                                    "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<AddressType>{2}</AddressType>" & _
                                    "<AddressNo>{3}</AddressNo>" & _
                                    "<CertSize>{4}</CertSize>" & _
                                    "</AppReqSetSMime>"
                    ' The request shape is the same as for abbreviated addresses, but AddressType
                    ' is fixed to "ProgramKey" and AddressNo carries KeyNo.
                    requestStr = String.Format(requestStr, _
                                               m_AuthKey, _
                                               m_LockKey, _
                                               "ProgramKey", _
                                               progKey.KeyNo, _
                                               dataSize)
                    myLogger.XmlLog("WriteProgramKeySmime_In", Replace(requestStr, m_AuthKey, "****"))
                    ' Request
                    Dim isNewFile As Boolean = True
                    ' The key's certificate file travels with the request as its attachment.
                    Dim responseStr As String = m_Req.Request("AppReqSetSMime", _
                                                              paramIndex, _
                                                              paramMaxList, _
                                                              requestStr, _
                                                              strSmimeAttachment, _
                                                              isNewFile)
                    myLogger.XmlLog("WriteProgramKeySmime_Out", responseStr)
                    ' m_Response holds the reply to the most recent key sent.
                    m_Response = responseStr

                    myLogger.log(strSmimeAttachment, "WriteProgramKeySmime_AttachmentFile", "")

                    '' ìKêKÉtÉ@ÉCÉãçÌèú
                    Try
                        ' Cleanup errors are ignored so that they cannot override the device's
                        ' answer.
                        If IO.File.Exists(strSmimeAttachment) Then
                            IO.File.Delete(strSmimeAttachment)
                        End If
                    Catch ex As Exception
                    End Try

                    ' Response
                    If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                        ' errCount counts acknowledged keys. The Finally copies it to
                        ' executedCount, so the caller learns how many keys were written even when
                        ' a later key fails. For example, if keys 1 and 2 are acknowledged and key
                        ' 3 is rejected, the method returns False with executedCount 2.
                        errCount += 1

                        log("WriteProgramKeySmime", True, progKey.KeyNo)

                    Else
                        Dim errString As String = ""
                        ' Fault parsing problems are swallowed, and the key is still logged as
                        ' failed.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If m_Fault IsNot Nothing Then
                            errString = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("WriteProgramKeySmime", False, progKey.KeyNo)
                        ' Returning here still runs the Finally, so executedCount reflects the
                        ' keys acknowledged before this one.
                        Return False
                    End If

                Next

                '' ëóêMÉXÉeÅ[É^ÉXîªíË
                Return True

            Catch ex As Exception
                ' An exception also passes through the Finally, so keys already acknowledged are
                ' still reported.
                log("WriteProgramKeySmime", False, "Exception")
                Return False

            Finally
                ' This assignment runs on every exit from the Try: after a normal finish, a
                ' rejection or an exception.
                executedCount = errCount
            End Try

        End Function


#End Region


#Region " DeleteUserAuthData "

        ''' <summary>
        ''' ìoò^ç◊é“ÉÜÅ[ÉUìoò^èÓïÒèÍïÒçÌèú
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            '-- ëŒâûñ¢ëŒâûîªíË
            If Not isSupportUser() Then
                ' A device without user support returns True without deleting anything.
                Return True
            End If
            ' A device without an authentication device also returns True.
            If Not isSupportAuthDevice() Then
                Return True
            End If


            ' startIndexPoint and maxCount are passed unchanged to every delete request.
            Dim startIndexPoint As Integer = 0
            Dim maxCount As Integer = 1000

            '' 100Å®100
            Const Number As Integer = 100

            Dim successCount As Integer = 0

            Dim bioAuthType As DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum '' èàóùëŒè€ï®ÇÃBioîÀèÓïÒ

            ' The announced name depends on MsgVersion. The request sent in the loop is
            ' "AppReqDeleteUserAuthData" either way.
            SetStartCallBack(IIf(m_Req.MsgVersion = 4, "AppReqDeleteUserAuthData", "AppReqDeleteAddressData"))

            'UserInfoçÌèú

            '-- ä‘àˆÇ¡ÇƒÇ¢ÇÈç◊é“î‘çÜÇí¥Ç¶ÇÈç◊é“î‘çÜÇçÌèúÇ∑ÇÈÇ∆ÅA
            '-- OpenApiÇ∆ç‡Ç›çáÇÌÇ»ÇçÓÇ∑ÇΩÇﬂÅA ç◊é“î‘çÜèáÇ…çÌèú
            Dim _listCount As String = "/" & _UserInfoCollection.Count.ToString
            Dim _userAuthDataType As DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum = 3
            ' idx receives the numeric form of each user's AuthNo, which is used to look up that
            ' user on the device.
            Dim idx As Integer = 0

            ' The device-wide authentication type is read once, and each user's type is combined
            ' with it through ConvertAuthDataType.
            Dim authType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim authType2 As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Try
                ' Users are handled in collection order, and a rejected delete stops the rest.
                For i As Integer = 0 _
                    To _UserInfoCollection.Count - 1

                    Dim userInfo As DataObjectV65.Device.UserAuth.CUserInfo
                    Dim bioInfo As DataObjectV65.Device.UserAuth.CUserInfo
                    userInfo = _UserInfoCollection.Item(i)
                    Dim authDataType As String = ""

                    ' An AuthNo that does not parse as an integer skips the user with no request.
                    ' For example, "12" gives idx 12, while an empty AuthNo is skipped.
                    If Not Integer.TryParse(userInfo.AuthUserSetting.AuthNo, idx) Then
                        Continue For
                    End If
                    ' The user must also exist in the device data held in DeviceDataB01. A user
                    ' missing there is skipped.
                    bioInfo = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(idx)
                    If bioInfo Is Nothing Then
                        Continue For
                    End If
                    ' The combined type chooses DeviceAuthMethod: Biometric becomes
                    ' "BiometricAuth", and Felica, FelicaPrivate, ExtraCardType or Mifare become
                    ' "CardAuth". Any other value leaves authDataType empty.
                    authType2 = ConvertAuthDataType(authType, bioInfo.UserAuthData.AuthDataType)
                    Select Case authType2
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authDataType = "BiometricAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authDataType = "CardAuth"
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authDataType = "CardAuth"
                    End Select

                    ' An empty method means the user has no deletable data type, so no request is
                    ' sent.
                    If authDataType.Equals("") Then
                        Continue For
                    End If

                    ' The counter uses the collection index, so skipped users still advance the
                    ' number shown.
                    RaiseEvent NowExcutingStatus(CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg") & CStr(i + 1) & _listCount)

                    Dim requestStr As String = "<AppReqDeleteUserAuthData>" & _
                                    "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<AuthNo>{2}</AuthNo>" & _
                                    "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                    "<AuthDataArea>{4}</AuthDataArea>" & _
                                    "</AppReqDeleteUserAuthData>"

                    ' AuthNo is sent as the caller's original string, not as idx. AuthDataArea
                    ' comes from the caller's userInfo rather than from the device-side bioInfo.
                    requestStr = String.Format(requestStr, _
                                               m_AuthKey, _
                                               m_LockKey, _
                                               userInfo.AuthUserSetting.AuthNo, _
                                               authDataType, _
                                               userInfo.UserAuthData.AuthDataArea)
                    myLogger.XmlLog("DeleteUserAuthData_In", Replace(requestStr, m_AuthKey, "****"))
                    ' Request
                    Dim responseStr As String = m_Req.Request("AppReqDeleteUserAuthData", startIndexPoint, maxCount, requestStr)
                    myLogger.XmlLog("DeleteUserAuthData_Out", responseStr)
                    ' m_Response keeps the reply to the last delete that was sent.
                    m_Response = responseStr

                    ' Response
                    If CMessageUtility.IsAck(responseStr, m_MessageNamespace) Then
                        ' A successful delete is logged with the user's name from AuthUserSetting.
                        successCount += 1

                        '-- çÌèúê¨å˜
                        log("DeleteUserAuthData", True, userInfo.AuthUserSetting.UserName)

                    Else
                        '-- çÌèúé∏îs
                        Dim errString As String = ""
                        ' Fault parsing errors are swallowed, so the failure is logged and
                        ' reported either way.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseStr, m_MessageNamespace)
                            GetOpenApiError()                 'External Error
                        Catch ex As Exception
                        End Try

                        If m_Fault IsNot Nothing Then
                            errString = m_Fault.detail.Result.ErrorDetails
                        End If

                        '-- Status ÉçÉOèoóÕ
                        log("DeleteUserAuthData", False, userInfo.AuthUserSetting.UserName)

                        ' Users before this one are already deleted on the device, and users after
                        ' it are left as they are.
                        Return False
                    End If
                Next

                ' True is also returned when every user was skipped and no request was sent.
                Return True

            Catch

                '-- DeleteÉGÉâÅ[
                log("DeleteUserAuthData", False, "Exception")

                ' The bare Catch turns any exception in the loop into a logged failure and False.
                Return False
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Reads the biometric device type from the permanent authentication settings in
        ''' DeviceDataB01. The package upload passes it to the package builder.
        ''' </summary>
        Protected Function GetBioType() As String
            Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function

        ''' <summary>
        ''' Package_UserAuthData write
        ''' </summary>
        ''' <param name="_UserInfoCollection">user information list</param>
        ''' <returns>result</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            '-- ëŒâûñ¢ëŒâûîªíË
            If Not isSupportUser() Then
                ' A device without user support reports success without uploading.
                Return True
            End If
            ' A device without an authentication device also reports success.
            If Not isSupportAuthDevice() Then
                Return True
            End If

            '' É†Å[ÉUìoò^ÉfÅ[É^0çsÇÃèÍçáÇÕèàóùÇçsÇÌÇ»Ç¢
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                ' A Nothing or empty collection also returns True, before the package file name or
                ' a file ID is taken.
                Return True
            End If

            ' variables
            Dim appReqSetPackDataClass As CAppReqSetPackageData
            Dim requestXml As String
            Dim BioAuthType As AuthDataTypeEnum
            Dim CardAuthType As AuthDataTypeEnum
            Dim hashtblSetCommonRecords As Hashtable
            Dim hashtblSendData As Hashtable
            Dim paramIndex As Integer = 0
            Dim paramMax As Integer = 0
            Dim paramMaxList As Integer = 1000
            Dim errCnt As Integer = 0
            ' flag is passed as the final argument of the package request, in the position where
            ' the S/MIME writes pass isNewFile.
            Dim flag As Boolean = True

            ' The biometric type decides RequestItem below. Both types, together with GetBioType,
            ' are passed to the CSV package builder.
            BioAuthType = GetAuthDataType()
            CardAuthType = GetAuthDataType2()

            ' initialize
            appReqSetPackDataClass = New CAppReqSetPackageData

            Const USERAUTHPKGDATANAME As String = "tmppkgz0"
            ' The package path is derived from a fixed base name. The Finally deletes this path on
            ' every exit.
            Dim pkgdataname As String = getAttachFileName(USERAUTHPKGDATANAME)
            hashtblSetCommonRecords = New Hashtable
            hashtblSendData = New Hashtable

            Try

                ' general part of Package_UserAuthData
                With appReqSetPackDataClass
                    ' The authentication and lock keys go into the request object here; the
                    ' serialized XML below carries them.
                    .OperatorInfo.AuthKey = m_AuthKey
                    .LockKey = m_LockKey

                    ' RequestItem part of Package_UserAuthData
                    Select Case BioAuthType
                        ' Biometric selects the biometric item and None ends with True before
                        ' anything is sent. Every other type is uploaded as card authentication
                        ' data.
                        Case AuthDataTypeEnum.Biometric
                            .RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData

                        Case AuthDataTypeEnum.None
                            ' This early return happens before m_FileID is incremented, so no file
                            ' ID is consumed. The Finally still runs, but no package file has been
                            ' written yet.
                            Return True

                        Case Else
                            .RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData

                    End Select

                    ' common part of Package_UserAuthData
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    ' The request names this client's address and callback port for the report,
                    ' which is switched on in the line above.
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' m_FileID is incremented before it is assigned, so each package gets a new
                    ' ID. For example, 4 becomes 5. The same ID later keys m_HashTableFileID, and
                    ' it is consumed even if the request fails.
                    m_FileID += 1
                    .FileID = m_FileID
                End With

                ' xml serialization
                With appReqSetPackDataClass
                    ' The request object is serialized to XML in m_MessageNamespace. This string
                    ' is both logged and sent.
                    requestXml = CXmlSerializeUtility.GetSerializedXml( _
                                                    appReqSetPackDataClass, _
                                                    GetType(CAppReqSetPackageData), _
                                                    m_MessageNamespace)
                End With

                ' make package(csvformat) data        
                With m_OapVersion
                    ' The CSV package is written to pkgdataname using the major and minor parts of
                    ' m_OapVersion, the product name, all users, both types and the biometric
                    ' device type. hashtblSetCommonRecords is passed along and is stored
                    ' afterwards under "SetUserAuthDataMsg".
                    CMessageUtility.MakeAuthDataPackageData( _
                        .Major.ToString, _
                        .Minor.ToString, _
                        m_ProductName, _
                        pkgdataname, _
                        _UserInfoCollection, _
                        BioAuthType, _
                        CardAuthType, _
                        GetBioType(), _
                        hashtblSetCommonRecords)
                End With

                ' write RequestData(xml of Package_UserAuthData) with file(package)
                myLogger.XmlLog("WriteUserAuthDataByPackage_In", Replace(requestXml, m_AuthKey, "****"))
                ' This is a single request that carries the whole package file for every user.
                Dim responseString As String = m_Req.Request("AppReqSetPackageData", paramIndex, paramMaxList, requestXml, pkgdataname, flag)
                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", responseString)
                ' m_Response holds the device's reply to the package request.
                m_Response = responseString

                ' The attachment path is written to the log before the Finally removes the file.
                myLogger.log(pkgdataname, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' set common records into sendDatas
                hashtblSendData.Add("SetUserAuthDataMsg", hashtblSetCommonRecords)

                ' set userinfolist, commonrecs into sendhash
                m_HashTableFileID(m_FileID) = hashtblSendData

                ' The send data is stored under m_FileID before this check, so an entry exists
                ' even when the device rejects the package.
                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' Unlike the loops, fault parsing here is not wrapped. A parse error goes to
                    ' the bare Catch, which logs the same failure and returns False.
                    m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                    GetOpenApiError()                 'External Error
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                ' Success means the device acknowledged the package request.
                Return True
            Catch

                ' Any exception during the build, serialization or send ends with a logged failure
                ' and False.
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False

            Finally
                ' The package file is removed on success, on rejection, on an exception, and on
                ' the early return for type None.
                If (System.IO.File.Exists(pkgdataname)) Then
                    System.IO.File.Delete(pkgdataname)
                End If
            End Try

        End Function

        ''' <summary>
        ''' 開始コールバック通知: これから送る要求の電文名を実行状況として通知する
        ''' </summary>
        Protected Sub SetStartCallBack(ByVal messageName As String)
            ' This raises the same NowExcutingStatus event as the per-item progress, so listeners
            ' receive the message name first and then the "n/total" texts.
            RaiseEvent NowExcutingStatus(messageName)
        End Sub
    End Class
End Namespace
