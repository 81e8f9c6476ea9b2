' Registers and deletes track settings (CTrackInfo items) on a device through m_Req, using the
' same request-and-ACK pattern as the address book methods. It can send per-item
' AppReqSetTrackSetting or AppReqDeleteTrack requests, a single CSV package request, or one
' delete-all request. Each public method returns True at once when isSupportTrack is false and
' keeps the last raw reply in m_Response. On a non-ACK reply it fills m_Fault, calls
' GetOpenApiError, logs and returns False. When isTrackTypePasswordOnly is true, logs show "****"
' instead of the track name, and MaskXmlForLog hides credential element contents in every request
' before it is logged.
Imports System.IO
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger


Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Members"
    ' OAPバージョン
    ' 名前空間
    '係KVSP用　追加 20130813
#End Region

#Region "設定ー登録トラック"
    ''' <summary>
    ''' Sends only Appended items, with Auto=true, OverWrite=false and TrackID reset to "0". Unlike
    ''' WriteAbbrForAppend, no assigned ID is read back, so sent items keep "0". The progress index
    ''' is the item's position in the whole collection, so skipped items still use numbers: "3/5"
    ''' can be followed by "5/5".
    ''' </summary>
    Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        If Not Me.isSupportTrack() Then
            Return True
        End If

        ' Null or empty input counts as success with no request sent.
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' トラックタイプ (パスワードのみ OR 名前とパスワード）
        Dim bTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        Dim objCTrackInfo As CTrackInfo
        Dim lnLoop As Integer
        Dim lstrMessageTrack As String
        Dim lCurrentTrack As Integer = 0
        Dim lstrCount As String
        '係KVSP用　追加 20130813
        Dim auto As Boolean = True
        Dim overWrite As Boolean = False
        Dim TimwOut As Integer = 0
        Dim Port As Integer = 1000
        Dim lstrNowExecutingStstusMessage As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
        lstrCount = "/" & _TrackInfoCollection.Count

        Try
            For lnLoop = 0 To _TrackInfoCollection.Count - 1
                objCTrackInfo = _TrackInfoCollection.Item(lnLoop)
                If objCTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    RaiseEvent NowExcutingStatus(lstrNowExecutingStstusMessage & CStr(lnLoop + 1) & lstrCount)
                    '係KVSP用 20130813 トラックIDを採番してもらう
                    objCTrackInfo.TrackSetting.TrackID = "0"

                    lstrMessageTrack = CMessageUtility.GetTrackSettingMessage(objCTrackInfo.TrackSetting, Me.m_MessageNamespace)

                    xmlStr = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", _
                                        Me.m_AuthKey, _
                                        auto.ToString.ToLower, _
                                        overWrite.ToString.ToLower, _
                                        Me.m_LockKey, _
                                        lstrMessageTrack)

                    '係KVSP用
                    myLogger.XmlLog("WriteTrackSettingForAppend_In", MaskXmlForLog(xmlStr))
                    lstrResponse = m_Req.Request("AppReqSetTrackSetting", TimwOut, Port, xmlStr)
                    myLogger.XmlLog("WriteTrackSettingForAppend_Out", lstrResponse)

                    m_Response = lstrResponse

                    ' response ack/fault
                    bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
                    If bResult Then
                        lCurrentTrack += 1
                        If bTrackTypePasswordOnly Then
                            Me.log("RegistTrackSetting", True, "****")
                        Else
                            Me.log("RegistTrackSetting", True, objCTrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        ' Fault parsing errors are swallowed so the item is still logged and False
                        ' returned. If GetFault throws, m_Fault is left empty.
                        m_Fault = Nothing
                        Try
                            m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim ErrorMessage As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorMessage = m_Fault.detail.Result.ErrorDetails
                        End If
                        If bTrackTypePasswordOnly Then
                            Me.log("RegistTrackSetting", False, "****")
                        Else
                            Me.log("RegistTrackSetting", False, objCTrackInfo.TrackSetting.TrackName)
                        End If
                        ' Stops at the first rejected item; later items are not sent.
                        Return False
                    End If
                End If
            Next lnLoop
            Return True
        Catch ex As Exception
            ' Any exception inside the loop is logged as "Exception" and turned into False.
            Log("RegistTrackSetting", False, "Exception")
            Return False
        Finally

        End Try

    End Function
#End Region

#Region "トラック登録（パッケージ）"
    ''' <summary>
    ''' Follows the same package flow as WriteAbbrByPackage, but with RequestItem Track, temp name
    ''' prefix "tmppkgt0" and resource key "SetTrackSettingAppendMsg". Null or empty input returns
    ''' before any FileID is taken. There is no check for an empty attachment table, so the request
    ''' is always sent once the package data is built.
    ''' </summary>
    Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection _
                                  , ByRef executedCount As Integer _
                                  , Optional ByVal dProgressValue As Double = 0) As Boolean
        '係 KVSP用　変更　20130820
        If Not Me.isSupportTrack() Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ''KVSP　マルチFolerAttachment　追加始まり　20160104　
        Dim message As CAppReqSetPackageData
        Dim fileName As String
        ''KVSP　マルチFolerAttachment　追加終わり　20160104　
        Dim bResult As Boolean
        Dim timeout As Integer = 0
        Dim port As Integer = 1000
        Dim lstrTargetResponse As String
        Dim lstrResponse As String
        Dim lnExecutedCount As Integer = 0
        Dim lnProgressTotal As Integer = 0
        'KVSP 追加始まり　20160104　
        Dim supportsInlineAttach As Boolean = True 'インラインアタッチメントを使うかどうか
        Dim attachHashTable As Hashtable
        Dim resourseHashTable As Hashtable

        message = New CAppReqSetPackageData

        fileName = Me.getAttachFileName("tmppkgt0")

        attachHashTable = New Hashtable()
        resourseHashTable = New Hashtable '係 KVSP　マルチFolerAttachment　追加　20160405

        ''トラックの設定変更
        Dim ResourceMessageKey As String = "TrackSetting"

        Try
            ''CAppReqSetPackageData.をセット
            message.OperatorInfo.AuthKey = Me.m_AuthKey
            message.LockKey = Me.m_LockKey
            message.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
            message.ReportInfo.Enable = CReportInfo.EnableEnum.On
            message.ReportInfo.Address = Me.m_MyAddress
            message.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            message.Operation = CAppReqSetPackageData.OperationEnum.Add
            message.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            message.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ''管理すべきインクリメンタルFileIDでSet
            Me.m_FileID += 1
            ' The shared counter is incremented first, and the new value also keys the attachment
            ' table stored below.
            message.FileID = Me.m_FileID


            ''向き先で入力形式が変わるので、データ形式をセットしなおし
            lstrTargetResponse = CXmlSerializeUtility.GetSerializedXml( _
                                    message, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            ' 1:create package data(all)
            CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString, _
                                m_OapVersion.Minor.ToString, _
                                Me.m_ProductName, _
                                fileName, _
                                _TrackInfoCollection, _
                                attachHashTable)

            'FileIDも含めて、Resourceを持つ。CSVスプレットシートであることを示すファイル名　と　メッセージのキー名（トラック登録は　"SetTrackSettingAppendMsg"）を含めて　resourseHashTable:FileID <- HashTabale{"SetTrackSettingAppendMsg",attachHashTable}を持つ
            resourseHashTable.Add("SetTrackSettingAppendMsg", attachHashTable)
            ' Stored before the request is sent, so the entry stays in m_HashTableFileID even when
            ' Request throws or the reply is a fault.
            Me.m_HashTableFileID(Me.m_FileID) = resourseHashTable


            ''KVSP追加　20160104　
            Me.myLogger.XmlLog("WriteTrackByPackage_In", MaskXmlForLog(lstrTargetResponse))

            '2015.3.30 change
            lstrResponse = m_Req.Request("AppReqSetPackageData", timeout, port, lstrTargetResponse, fileName, supportsInlineAttach)
            ''KVSP追加　20160104　ログファイル記録
            Me.myLogger.XmlLog("WriteTrackByPackage_Out", lstrResponse)

            m_Response = lstrResponse

            Me.myLogger.log(fileName, "WriteTrackByPackage_AttachmentFile", "")

            ' An ACK only means the package request was accepted; per-track results are not
            ' examined here.
            bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)

            If bResult Then
                Me.log("SetPackageData", True, Me.GetMessageResource(ResourceMessageKey))
            Else
                ' A throw from GetFault or GetOpenApiError goes to the Catch and returns False
                ' without a log line.
                Me.m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetPackageData", False, Me.GetMessageResource(ResourceMessageKey))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False

        Finally
            '戻りとして実行件数を渡す
            executedCount = lnExecutedCount
            ''パッケージファイル・添付ファイルを削除
            If System.IO.File.Exists(fileName) Then
                ' Unlike WriteAbbrByPackage, this Delete is not guarded. An exception from it
                ' leaves the Finally block and reaches the caller in place of the return value.
                System.IO.File.Delete(fileName)
            End If
        End Try
    End Function
#End Region

#Region "トラックの全データ削除"
    ''' <summary>
    ''' Deletes each listed track by TrackID, one AppReqDeleteTrack per item with AllItem=false and
    ''' the item's own BoxOperation. Items are sent regardless of EditFlag and with no throttle
    ''' pause. The collection must not be Nothing, because Count is read before the Try block.
    ''' </summary>
    Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        ' サポートしていない
        If Not Me.isSupportTrack() Then
            Return True
        End If

        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        Dim objCTrackInfo As CTrackInfo
        '係KVSP用
        Dim timeout As Integer = 0
        Dim Port As Integer = 1000
        Dim lnLoop As Integer
        Dim auto As Boolean = False
        Dim overWrite As Boolean = True
        Dim lstrNowExecutingStstusMessage As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
        Dim bTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()
        Dim lstrCount As String
        lstrCount = "/" & _TrackInfoCollection.Count

        Try
            For lnLoop = 0 To _TrackInfoCollection.Count - 1
                RaiseEvent NowExcutingStatus(lstrNowExecutingStstusMessage & CStr(lnLoop + 1) & lstrCount)

                objCTrackInfo = _TrackInfoCollection.Item(lnLoop)

                ' TrackID and BoxOperation are inserted as their string form without XML escaping.
                xmlStr = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID><BoxOperation>{3}</BoxOperation></AppReqDeleteTrack>", _
                                    Me.m_AuthKey, _
                                    Me.m_LockKey, _
                                    objCTrackInfo.TrackSetting.TrackID, _
                                    objCTrackInfo.TrackSetting.BoxOperation)

                '係KVSP用
                myLogger.XmlLog("DeleteTrack_In", MaskXmlForLog(xmlStr))
                lstrResponse = m_Req.Request("AppReqDeleteTrack", timeout, Port, xmlStr)
                myLogger.XmlLog("DeleteTrack_Out", lstrResponse)

                m_Response = lstrResponse

                ' response ack/fault
                bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
                If bResult Then
                    Me.log("DeleteTrack", True, If(bTrackTypePasswordOnly, "****", objCTrackInfo.TrackSetting.TrackName))
                Else
                    ' GetFault is not wrapped here; if it throws, the Catch logs "Exception" and
                    ' returns False.
                    Me.m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteTrack", False, If(bTrackTypePasswordOnly, "****", objCTrackInfo.TrackSetting.TrackName))
                    Return False
                End If
            Next lnLoop

            Return True
        Catch ex As Exception
            Me.log("DeleteTrack", False, "Exception")
            Return False
        Finally
        End Try

    End Function
#End Region

#Region "トラックの全データを削除"
    ''' <summary>トラックの全データを削除</summary>
    ''' <param name="IsDeleteBox">Boxを削除するかどうかのフラグをセット</param>
    Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
        ''係KVSP実装　追加 20131102
        If Not Me.isSupportTrack() Then
            Return True
        End If

        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        Dim timeout As Integer = 0
        Dim Port As Integer = 1000

        Try
            If IsDeleteBox Then
                xmlStr = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", Me.m_AuthKey, Me.m_LockKey, "Delete")
            Else
                xmlStr = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", Me.m_AuthKey, Me.m_LockKey, "Public")
            End If
            myLogger.XmlLog("DeleteTrackAll_In", MaskXmlForLog(xmlStr))
            lstrResponse = m_Req.Request("AppReqDeleteTrack", timeout, Port, xmlStr)
            myLogger.XmlLog("DeleteTrackAll_Out", lstrResponse)

            m_Response = lstrResponse

            ' response ack/fault
            bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
            If bResult Then
                Me.log("DeleteTrackAll", True)
            Else
                Me.m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("DeleteTrackAll", False)
                ' A single request means there is no partial progress to report: either the reply
                ' is an ACK or the call returns False.
                Return False
            End If
            Return True

        Catch ex As Exception
            Me.log("DeleteTrackAll", False)
            Return False
        Finally

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Replaces the text of each AuthKey, LockKey or any element whose name ends in Password with
    ''' ****, case-insensitively, whether or not the tag has a namespace prefix or attributes. The
    ''' backreference \2 makes the closing tag repeat the opening name, e.g. &lt;ns:AuthKey
    ''' a="1"&gt;abc&lt;/ns:AuthKey&gt; becomes &lt;ns:AuthKey a="1"&gt;****&lt;/ns:AuthKey&gt;.
    ''' Because [^&lt;]* stops at the next tag, only elements holding plain text are masked.
    ''' </summary>
    Private Shared Function MaskXmlForLog(ByVal xml As String) As String
        ' Null or empty input is returned unchanged, so Regex.Replace never sees Nothing.
        If String.IsNullOrEmpty(xml) Then
            Return xml
        End If
        Return Regex.Replace(xml, "(<(?:[\w.-]+:)?(AuthKey|LockKey|\w*Password)(?:\s[^>]*)?>)[^<]*(</(?:[\w.-]+:)?\2\s*>)", "$1****$3", RegexOptions.IgnoreCase)
    End Function
End Class
End Namespace
