' Writes and deletes track settings and abbreviated address entries (Abbr and group Abbr) on the
' device, by building XML request messages, sending them through m_Req.Request and checking each
' reply with CMessageUtility.IsAck. The two package methods send the whole collection at once:
' they serialize a CAppReqSetPackageData header, write the data into a temporary attach file,
' store custom log messages in m_HashTableFileID under a freshly incremented m_FileID, and always
' delete the file afterwards. The other methods send one request per item and stop at the first
' reply that is not an ack; on that reply they store the parsed fault in m_Fault and call
' GetOpenApiError. Every method reads m_AuthKey, m_LockKey and m_MessageNamespace, leaves the last
' reply in m_Response, and returns True without sending anything when isSupportTrack or
' isSupportAbbr reports no support.
Imports System.Threading
Imports DRADEVIO.Canon.Fiery.rSDKDotNet
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports DRADEVIO.bt.psa.v4.DataObjectInterfaceV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SDKUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComponentVersion
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.Common
Imports DRADEVIO.OpenAPISDK.Core
Imports System.Management

Namespace SdkLibV521.ComSequence

    ''' <summary>
    ''' Sequence Class
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

#Region "member"

#End Region

#Region "NowExcutingStatusEvent"
#End Region

#Region "Track(Delete)"
        ''' <summary>
        ''' Wirte Track by Batch
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <param name="executedCount"></param>
        ''' <param name="dProgressValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection,
                                   ByRef executedCount As Integer,
                                   Optional ByVal dProgressValue As Double = 0) As Boolean

            ' This return comes before the Try, so the Finally block does not run and
            ' executedCount keeps whatever value the caller passed in.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            ' A Nothing or empty collection also returns True before the Try, so no file ID is
            ' used and no attach file is touched.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            '' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            ' Passed to m_Req.Request as its retry argument. Every request in this file uses the
            ' same value of 1000.
            Dim retryCount As Integer = 1000

            '' Boolean Value Result
            Dim count As Integer = 0
            Dim messagecode As Integer = 0

            Dim bRes As Boolean = True
            Dim req As New CAppReqSetPackageData


            ''-------------------------------------------------------
            '' Prepare AttachedFile
            ''-------------------------------------------------------
            Dim attachfile As String = getAttachFileName("tmppkgt0")
            ' MakeTrackPackageData fills customMessageHashTbl. That table is then nested inside
            ' privateMessageHashTbl under one key, so the entry stored for each file ID is a table
            ' of tables.
            Dim customMessageHashTbl As New Hashtable
            Dim privateMessageHashTbl As New Hashtable

            ' The Finally block sets executedCount and deletes the attach file whether the request
            ' is acked, refused or throws. executedCount is therefore 0 unless the device
            ' acknowledged the package.
            Try
                ''-------------------------------------------------------
                '' Configure Package Information,Send Request,Response Message
                '' Prepare Custom Message For APL Log
                ''-------------------------------------------------------
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                ' Reporting is switched on and carries this host's m_MyAddress and
                ' m_CurrentCallbackPort along with the package request.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before use, so each package request gets a new ID, and
                ' the same value keys m_HashTableFileID below. Example: if m_FileID was 4, the
                ' request carries FileID 5 and the messages are stored at key 5.
                Me.m_FileID = Me.m_FileID + 1
                req.FileID = Me.m_FileID

                ' Only the request header is serialized here. The track data itself is written as
                ' CSV into the attach file by the next call.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeTrackPackageData(Me.m_OapVersion.Major.ToString, _
                                                     Me.m_OapVersion.Minor.ToString, _
                                                     Me.m_ProductName, _
                                                     attachfile, _
                                                     _TrackInfoCollection, _
                                                     customMessageHashTbl)

                ' privateMessageHashTbl is created anew on each call, so this Add cannot meet a
                ' duplicate key.
                privateMessageHashTbl.Add("SetTrackSettingAppendMsg", customMessageHashTbl)
                ' On the track path the entry is stored before the request is sent, so it exists
                ' even when the send later fails or throws.
                Me.m_HashTableFileID(Me.m_FileID) = privateMessageHashTbl

                myLogger.XmlLog("WriteTrackByPackage_In", xml)

                ' The whole collection goes to the device in this one request, with the attach
                ' file path passed alongside the XML.
                Dim res As String = m_Req.Request("AppReqSetPackageData", nCurrentPhase, retryCount, xml, attachfile, bRes)

                myLogger.XmlLog("WriteTrackByPackage_Out", res)
                Me.m_Response = res
                myLogger.log(attachfile, "WriteTrackByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Individual results are not reported back on this path, so an ack counts the
                    ' whole collection as executed. For example, 30 tracks acked gives
                    ' executedCount = 30.
                    count = _TrackInfoCollection.Count
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    ' A refused package is turned into m_Fault plus the state set by
                    ' GetOpenApiError, which is what the caller has to inspect after this method
                    ' returns False.
                    Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception from serialization, file writing or the request is logged only as
                ' "Exception" and becomes False. m_Fault is not updated on this path.
                log("SetPackageData", False, "Exception")
                Return False
            Finally
                executedCount = count
                ' The existence check lets Finally run cleanly even when an exception came before
                ' the attach file was written.
                If System.IO.File.Exists(attachfile) Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Deletes the tracks one by one, with one AppReqDeleteTrack per item, and stops at the
        ''' first item that is not acked. Deletions already acked stay done, and True means every
        ''' item was acked.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' When tracks are not supported, the method reports success without sending any
            ' request.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            ' Boolean Value Result
            Dim messagecode As Integer = 0
            Dim bWildcard As Boolean = False
            Dim bResumeAtError As Boolean = True
            Dim bRes As Boolean
            Dim info As CTrackInfo

            Dim setInMessage As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            ' The "/N" suffix is built once before the loop. With 3 items, the status text reads
            ' the resource message followed by "1/3", "2/3" and then "3/3".
            Dim setCount As String = "/" + CType(_TrackInfoCollection.Count, String)

            Try
                Dim xml As String
                Dim res As String
                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    ' The progress event is raised before the item's request, so it names the item
                    ' being processed, not the one just finished.
                    RaiseEvent NowExcutingStatus(setInMessage + (i + 1).ToString + setCount)

                    info = _TrackInfoCollection(i)

                    ' AllItem false limits the deletion to the one TrackID. TrackID and
                    ' BoxOperation are placed into the XML text as they are, so they must already
                    ' be valid element content.
                    xml = String.Format("<AppReqDeleteTrack>" & _
                                              "<OperatorInfo>" & _
                                                 "<AuthKey>{0}</AuthKey>" & _
                                              "</OperatorInfo>" & _
                                              "<LockKey>{1}</LockKey>" & _
                                              "<AllItem>false</AllItem>" & _
                                              "<TrackID>{2}</TrackID>" & _
                                              "<BoxOperation>{3}</BoxOperation>" & _
                                         "</AppReqDeleteTrack>", _
                                        Me.m_AuthKey, _
                                        Me.m_LockKey, _
                                        info.TrackSetting.TrackID, _
                                        info.TrackSetting.BoxOperation)

                    myLogger.XmlLog("DeleteTrack_In", xml)
                    ' Per-item deletes send no attach file, only the XML message.
                    res = Me.m_Req.Request("AppReqDeleteTrack", _
                                             nCurrentPhase, _
                                             retryCount, _
                                             xml)
                    myLogger.XmlLog("DeleteTrack_Out", res)
                    Me.m_Response = res

                    ' The track name is used only for the log entry; the device identifies the
                    ' track by TrackID alone.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        log("DeleteTrack", True, info.TrackSetting.TrackName)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        log("DeleteTrack", False, info.TrackSetting.TrackName)
                        Return False
                    End If
                Next

                ' Reached only after every item was acked. An empty collection skips the loop and
                ' returns True without sending anything.
                Return True
            Catch ex As Exception
                log("DeleteTrack", False, "Exception")
                Return False
            Finally
            End Try


        End Function

        ''' <summary>
        ''' Delete All Track Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            ' When tracks are not supported, the method returns True without building a request.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            Try
                Dim xml As String

                ' The two messages differ only in BoxOperation: IsDeleteBox True sends "Delete",
                ' and the default False sends "Public". Both set AllItem true and name no TrackID.
                If IsDeleteBox Then
                    xml = String.Format("<AppReqDeleteTrack>" & _
                                            "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AllItem>true</AllItem>" & _
                                            "<BoxOperation>{2}</BoxOperation>" & _
                                       "</AppReqDeleteTrack>", _
                                        Me.m_AuthKey, _
                                        Me.m_LockKey, _
                                        "Delete")
                Else
                    xml = String.Format("<AppReqDeleteTrack>" & _
                                            "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AllItem>true</AllItem>" & _
                                            "<BoxOperation>{2}</BoxOperation>" & _
                                       "</AppReqDeleteTrack>", _
                                        Me.m_AuthKey, _
                                        Me.m_LockKey, _
                                        "Public")
                End If

                ' Only one request is sent, covering all tracks on the device.
                myLogger.XmlLog("DeleteTrackAll_In", xml)
                Dim res As String = Me.m_Req.Request("AppReqDeleteTrack", _
                                                     nCurrentPhase, _
                                                     retryCount, _
                                                     xml)
                myLogger.XmlLog("DeleteTrackAll_Out", res)
                Me.m_Response = res

                ' On failure the fault is parsed and GetOpenApiError is called before logging, the
                ' same as in the per-item methods.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("DeleteTrackAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' The exception path logs the failure with no detail text.
                log("DeleteTrackAll", False)
                Return False
            Finally
            End Try
        End Function

#End Region

#Region "Address"

#Region "Setting"
        ''' <summary>
        ''' Sends one AppReqSetAbbr for every entry in abbrList, whatever its EditFlag, with Auto
        ''' true and OverWrite false. It stops at the first entry that is not acked and returns
        ''' False.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            ' Boolean Value Result
            Dim messagecode As Integer = 0
            ' OverWrite false and Auto true are put into CreateCondition as the lowercase text
            ' "false" and "true".
            Dim bOverWrite As Boolean = False
            Dim bAuto As Boolean = True
            Dim RegistCount As Integer = 0
            ' Counts attempted sends, not successful ones, and drives the pacing pause below.
            Dim SendActionCount As Integer = 0
            Dim bRes As Boolean

            Dim setInMessage As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            Dim setCount As String = "/" + CType(abbrList.Count, String)

            Try
                Dim xml As String
                Dim res As String
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(setInMessage + (i + 1).ToString + setCount)

                    Dim abbr As CAbbr = abbrList(i)
                    SendActionCount = SendActionCount + 1

                    ' Every 20th request waits 700 ms before it is sent. With 45 entries, the
                    ' pause falls before the 20th and the 40th request, adding about 1.4 s in
                    ' total.
                    If SendActionCount Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(700)
                    End If

                    ' The entry's XML comes from GetAbbrMessageForMaintenanceAppend and is
                    ' inserted unchanged at placeholder {4}.
                    Dim xmlAddressList As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                    xml = String.Format("<AppReqSetAbbr>" & _
                                           "<OperatorInfo>" & _
                                              "<AuthKey>{0}</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<CreateCondition>" & _
                                              "<Auto>{1}</Auto>" & _
                                              "<OverWrite>{2}</OverWrite>" & _
                                           "</CreateCondition>" & _
                                           "<LockKey>{3}</LockKey>" & _
                                           "{4}" & _
                                        "</AppReqSetAbbr>", _
                                        Me.m_AuthKey, _
                                        bAuto.ToString.ToLower, _
                                        bOverWrite.ToString.ToLower, _
                                        Me.m_LockKey, _
                                        xmlAddressList)

                    myLogger.XmlLog("RegistAbbr_In", xml)

                    res = Me.m_Req.Request("AppReqSetAbbr", _
                                                nCurrentPhase, _
                                                retryCount, _
                                                xml)

                    myLogger.XmlLog("RegistAbbr_Out", res)
                    Me.m_Response = res
                    ' RegistCount counts acked entries within this call only.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        RegistCount = RegistCount + 1
                        Me.log("RegistAbbr", True, abbr.Name)
                    Else
                        Dim errResult As String = ""
                        ' The fault parsing is wrapped so that a reply which cannot be read as a
                        ' fault still ends in the log call and False, instead of in the outer
                        ' Catch.
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        If Not m_Fault Is Nothing Then
                            errResult = m_Fault.detail.Result.ErrorDetails
                        End If
                        Me.log("RegistAbbr", False, abbr.Name)
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' An exception while building or sending any entry ends the whole loop; entries
                ' registered earlier are not undone.
                Me.log("RegistAbbr", False, "Exception")
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Regist Abbr Setting
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean

            ' When Abbr is not supported, the method returns True and no entry's AbbrNo is
            ' changed.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            ' Boolean Value Result
            Dim bAuto As Boolean = True
            Dim bOverWrite As Boolean = False
            Dim sendCount As Integer = 0
            Dim sendActionCount As Integer = 0

            Try

                For cnt As Integer = 0 To abbrList.Count - 1
                    Dim abbr As CAbbr = abbrList(cnt)
                    ' Only entries flagged Appended are considered. All other entries are passed
                    ' over without a request or a log entry.
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        '' Remove must  have data regulation,
                        If isSupportedSendMode(abbr) Then
                            ' The pacing counter advances only for entries that pass
                            ' isSupportedSendMode, so the 700 ms pause falls on every 20th entry
                            ' actually sent.
                            sendActionCount = sendActionCount + 1
                            If sendActionCount Mod 20 = 0 Then
                                System.Threading.Thread.Sleep(700)
                            End If

                            ' AbbrNo is reset to "0" on the caller's own object before the message
                            ' is built. It is replaced from the reply only on an ack, so a refused
                            ' entry keeps "0".
                            abbr.AbbrNo = "0"

                            Dim xmlAddressList As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                            ' The message layout is the same as in RegistAbbr, with Auto true and
                            ' OverWrite false.
                            Dim xml As String = String.Format("<AppReqSetAbbr>" & _
                                                    "<OperatorInfo>" & _
                                                       "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<CreateCondition>" & _
                                                       "<Auto>{1}</Auto>" & _
                                                       "<OverWrite>{2}</OverWrite>" & _
                                                    "</CreateCondition>" & _
                                                    "<LockKey>{3}</LockKey>" & _
                                                    "{4}" & _
                                                "</AppReqSetAbbr>", _
                                                       Me.m_AuthKey, _
                                                       bAuto.ToString.ToLower, _
                                                       bOverWrite.ToString.ToLower, _
                                                       Me.m_LockKey, _
                                                       xmlAddressList)

                            myLogger.XmlLog("WriteAbbrForAppend_In", xml)

                            Dim res As String = Me.m_Req.Request("AppReqSetAbbr", _
                                                        nCurrentPhase, _
                                                        retryCount, _
                                                        xml)

                            myLogger.XmlLog("WriteAbbrForAppend_Out", res)
                            Me.m_Response = res

                            ' Non-ack replies stop the loop, so entries after a failed one are
                            ' left unsent and keep their earlier AbbrNo.
                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                sendCount = sendCount + 1
                                Me.log("RegistAbbr", True, abbr.Name)
                                ' Writes the number from the reply back into the caller's
                                ' collection. DeleteAbbr later sends abbr.AbbrNo, so this
                                ' write-back is what lets appended entries be deleted again.
                                abbr.AbbrNo = CMessageUtility.GetAbbrNo(res, m_MessageNamespace)
                            Else
                                Dim errResult As String = ""
                                ' As in RegistAbbr, the fault parsing is guarded so that the entry
                                ' is still logged and False is returned.
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try

                                If Not m_Fault Is Nothing Then
                                    errResult = m_Fault.detail.Result.ErrorDetails
                                End If

                                Me.log("RegistAbbr", False, abbr.Name)
                                Return False
                            End If
                        Else
                            ' Entries that fail isSupportedSendMode are logged as successful
                            ' without any request, and sendCount does not count them.
                            Me.log("RegistAbbr", True, abbr.Name)
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Exceptions return False here without any log entry.
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Regist Abbr by Batch
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer,
                                  ByVal abbrList As CAbbrCollection,
                                  Optional ByVal dProgressValue As Double = 0) As Boolean

            ' The return comes before the Try, so executedCount keeps the caller's value.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            '' Boolean Value Result
            Dim sendCount As Integer = 0
            Dim messagecode As Integer = 0

            Dim bRes As Boolean = True
            Dim req As New CAppReqSetPackageData


            ''-------------------------------------------------------
            '' Prepare AttachedFile
            ''-------------------------------------------------------
            Dim attachfile As String = getAttachFileName("tmppkga0")
            ' MakeAbbrPackageData fills this table. Its emptiness decides below whether anything
            ' is sent at all.
            Dim customMessageHashTbl As New Hashtable
            Dim privateMessageHashTbl As New Hashtable

            Try
                ''-------------------------------------------------------
                '' Configure Package Information,Send Request,Response Message
                '' Prepare Custom Message For APL Log
                ''-------------------------------------------------------
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The file ID is incremented even when the package later turns out to be empty, so
                ' that ID is then used by no request. Example: m_FileID 7 becomes 8, nothing is
                ' sent, and the next package uses 9.
                Me.m_FileID = Me.m_FileID + 1
                req.FileID = Me.m_FileID

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeAbbrPackageData(Me.m_OapVersion.Major.ToString, _
                                                     Me.m_OapVersion.Minor.ToString, _
                                                     Me.m_ProductName, _
                                                     attachfile, _
                                                     abbrList, _
                                                     customMessageHashTbl)

                ' An empty message table means nothing is sent and True is returned. The Finally
                ' block still sets executedCount to 0 and deletes the attach file.
                If customMessageHashTbl Is Nothing OrElse customMessageHashTbl.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteAbbrByPackage_In", xml)

                Dim res As String = m_Req.Request("AppReqSetPackageData", nCurrentPhase, retryCount, xml, attachfile, bRes)

                myLogger.XmlLog("WriteAbbrByPackage_Out", res)
                Me.m_Response = res
                ' Unlike the track path, the messages are registered only after Request returns,
                ' so an exception during the send leaves no entry for this file ID.
                privateMessageHashTbl.Add("SetAbbrMsg", customMessageHashTbl)
                Me.m_HashTableFileID(Me.m_FileID) = privateMessageHashTbl

                myLogger.log(attachfile, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' On an ack the whole list is counted, e.g. a list of 12 entries gives
                    ' executedCount = 12.
                    sendCount = abbrList.Count
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without logging; executedCount stays 0 through Finally.
                Return False
            Finally
                executedCount = sendCount
                If System.IO.File.Exists(attachfile) Then
                    ' A failed deletion is swallowed, so Finally cannot replace the computed
                    ' result with an exception.
                    Try
                        System.IO.File.Delete(attachfile)
                    Catch ex As Exception

                    End Try
                End If
            End Try


        End Function

        ''' <summary>
        ''' Deletes the entries one by one by AbbrNo, always with AddressKind Public. Each AbbrNo
        ''' must already hold the device's number, for example as written back by
        ''' WriteAbbrForAppend.
        ''' </summary>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            ' When Abbr is not supported, the method returns True without sending any request.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            ' Boolean Value Result
            Dim messagecode As Integer = 0
            Dim bWildcard As Boolean = False
            Dim bResumeAtError As Boolean = True
            Dim deleteCount As Integer = 0
            Dim bRes As Boolean
            Dim abbr As CAbbr

            Dim setInMessage As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            ' Progress text has the form message + "i/N", built exactly as in DeleteTrack.
            Dim setCount As String = "/" + CType(abbrList.Count, String)

            Try
                Dim xml As String
                Dim res As String
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(setInMessage + (i + 1).ToString + setCount)

                    abbr = abbrList(i)
                    ' AllItem false together with an AbbrNo restricts the request to that one
                    ' entry.
                    xml = String.Format("<AppReqDeleteAbbr>" & _
                                           "<OperatorInfo>" & _
                                              "<AuthKey>{0}</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<LockKey>{1}</LockKey>" & _
                                           "<AllItem>false</AllItem>" & _
                                           "<AddressKind>Public</AddressKind>" & _
                                           "<AbbrNo>{2}</AbbrNo>" & _
                                        "</AppReqDeleteAbbr>", _
                                        Me.m_AuthKey, _
                                        Me.m_LockKey, _
                                        abbr.AbbrNo)

                    myLogger.XmlLog("DeleteAbbr_In", xml)

                    ' Each delete is sent on its own. Failing entries are not skipped, because the
                    ' loop ends at the first one.
                    res = Me.m_Req.Request("AppReqDeleteAbbr", _
                                                 nCurrentPhase, _
                                                 retryCount, _
                                                 xml)

                    myLogger.XmlLog("DeleteAbbr_Out", res)
                    Me.m_Response = res

                    ' deleteCount counts acked deletions within this call; the entry is logged by
                    ' its AbbrNo.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        deleteCount = deleteCount + 1
                        Me.log("DeleteAbbr", True, abbr.AbbrNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteAbbr", False, abbr.AbbrNo)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' An exception ends the loop and returns False without logging. Entries deleted
                ' before it stay deleted.
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Deletes the group entries one by one by GroupAbbrNo with AddressKind Public, and stops
        ''' at the first reply that is not an ack.
        ''' </summary>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            ' OAP Configure
            Dim nCurrentPhase As Integer = 0
            Dim nCurrentMessageID As Integer
            Dim retryCount As Integer = 1000

            ' Boolean Value Result
            Dim bWildcard As Boolean = False
            Dim bResumeAtError As Boolean = True
            Dim deleteCount As Integer = 0
            Dim bRes As Boolean
            Dim groupabbr As CGroupAbbr

            Dim setInMessage As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ' With 5 groups, the status text runs from "1/5" to "5/5".
            Dim setCount As String = "/" + CType(grpList.Count, String)

            Try
                Dim xml As String
                Dim res As String
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(setInMessage + (i + 1).ToString + setCount)

                    groupabbr = grpList(i)
                    ' AllItem false with a GroupAbbrNo restricts the request to a single group
                    ' entry.
                    xml = String.Format("<AppReqDeleteGroupAbbr>" & _
                                           "<OperatorInfo>" & _
                                              "<AuthKey>{0}</AuthKey>" & _
                                           "</OperatorInfo>" & _
                                           "<LockKey>{1}</LockKey>" & _
                                           "<AllItem>false</AllItem>" & _
                                           "<AddressKind>Public</AddressKind>" & _
                                           "<GroupAbbrNo>{2}</GroupAbbrNo>" & _
                                        "</AppReqDeleteGroupAbbr>", _
                                        Me.m_AuthKey, _
                                        Me.m_LockKey, _
                                        groupabbr.GroupAbbrNo)

                    myLogger.XmlLog("DeleteGroupAbbr_In", xml)

                    res = Me.m_Req.Request("AppReqDeleteGroupAbbr", _
                                                 nCurrentPhase, _
                                                 retryCount, _
                                                 xml)

                    myLogger.XmlLog("DeleteGroupAbbr_Out", res)
                    Me.m_Response = res

                    ' deleteCount counts acked group deletions; the entry is logged by its
                    ' GroupAbbrNo.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        deleteCount = deleteCount + 1
                        Me.log("DeleteGroupAbbr", True, groupabbr.GroupAbbrNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteGroupAbbr", False, groupabbr.GroupAbbrNo)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Unlike DeleteAbbr, an exception here is logged as "Exception" before False is
                ' returned.
                Me.log("DeleteGroupAbbr", False, "Exception")
                Return False
            Finally
            End Try
        End Function
#End Region

#End Region


    End Class
End Namespace
