' Reads device status over a request/response channel and copies the results into the target
' device's data objects: parts and consumables, box configuration, counters, audit log state and
' program page names. Each reader builds an XML request around m_AuthKey, logs it, sends it
' through m_Req.Request, logs the reply and stores it in m_Response. If the reply is an ack, a
' CMessageUtility parser writes into the matching part of m_targetDevice. Otherwise the fault goes
' to m_Fault, is reported through GetOpenApiError and log, and LastError is set. A few helpers at
' the end remove an XML element from a string and classify an authentication mode as user
' authentication or tracking.
Option Strict Off
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports BT = DRADEVIO.bt.psa.v4
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Data.Connection
Imports DRADEVIO.bt.psa.v4.Data.Connection.Certificate
Imports DRADEVIO.bt.psa.v4.Data.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV69.AppLog

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "メンバ"
        '通信用変数

#End Region

#Region "Device Parts Status"

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: 出力トレイ
        ''【説明】
        ''出力トレイの情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean

            ' The request names the device section to read in the RequestItem element and inserts
            ' m_AuthKey into the {0} slot. All seven parts readers send the same
            ' AppReqGetDevicePartsStatus shape and differ only in this item and in where the
            ' parsed result is stored.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>OutputTray</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            ' Both values go to m_Req.Request as 0. GetProgramPageName is the only reader here
            ' that passes a non-zero timeout (1000).
            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                ' Logging is inside the Try, so an exception from the logger is handled like a
                ' failed request and the method returns False.
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", myRequestData)

                ' The first argument repeats the root element name of the request XML; every
                ' reader keeps these two in step.
                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", myResponseData)

                ' The raw reply is stored before it is checked, so m_Response holds the last reply
                ' whether it was an ack or a fault.
                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_OutputTray(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) = False Then
                        ' When the parser rejects an acked reply, the method returns False without
                        ' setting m_Fault or LastError, so LastError keeps whatever an earlier
                        ' call left there.
                        Return False
                    End If
                Else
                    ' m_Fault is filled from the same reply before GetOpenApiError and log run;
                    ' this order is the same in every reader.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                ' Success needs both an ack and a successful parse. The parts readers do not call
                ' log on success, while the consumable, box and counter readers do.
                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                ' Exceptions from logging, the request or parsing all end here, with no change to
                ' LastError or m_Fault.
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: トナー
        ''【説明】
        ''トナーの現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_Toner() As Boolean

            ' Same request as the output tray read, with RequestItem Toner. The parsed entries go
            ' to TonerStatusList, which is a list like OutputTrayStatusList.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Toner</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_Toner(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) = False Then
                        ' A parse failure leaves LastError untouched, as in the other parts
                        ' readers.
                        Return False
                    End If
                Else
                    ' A fault reply sets LastError to GET_OPTION, the same code the other parts
                    ' readers use, so the caller cannot tell from LastError which part failed.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                ' The log name is the shared "GetDevicePartsStatus" and not a toner-specific one,
                ' so log output from all parts readers looks the same.
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: ADF
        ''【説明】
        ''ADF の現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_Adf() As Boolean

            ' RequestItem Adf. Unlike the tray and toner readers, the parser receives a single Adf
            ' object in DevicePartStatus rather than a list.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Adf</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_Adf(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False Then
                        ' False here means SetDevicePartsStatus_Adf rejected an acked reply.
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: プラテン
        ''【説明】
        ''プラテンの現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_Platen() As Boolean

            ' RequestItem Platen, parsed into the single Platen object of DevicePartStatus.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Platen</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_Platen(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False Then
                        ' A parse failure returns False with LastError and m_Fault unchanged.
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: ハードディスク
        ''【説明】
        ''ハードディスクの現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_Hdd() As Boolean

            ' RequestItem Hdd, parsed into the single Hdd object of DevicePartStatus.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Hdd</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_Hdd(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False Then
                        ' A parse failure returns False with LastError and m_Fault unchanged.
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: キーデバイス
        ''【説明】
        ''キーデバイスの現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            ' RequestItem KeyDevice, parsed into the single KeyDevice object of DevicePartStatus.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>KeyDevice</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_KeyDevice(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False Then
                        ' A parse failure returns False with LastError and m_Fault unchanged.
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: 部品/消耗品情報
        ''【中項目】									: RDS ボード
        ''【説明】
        ''RDS ボードの現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            ' RequestItem Rds, parsed into the single Rds object of DevicePartStatus.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDevicePartsStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Rds</RequestItem>" & _
                    "</AppReqGetDevicePartsStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDevicePartsStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetDevicePartsStatus_Rds(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False Then
                        ' A parse failure returns False with LastError and m_Fault unchanged.
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                ' Reached only after IsAck and SetDevicePartsStatus_Rds both succeed.
                Return True

            Catch ex As Exception
                '' ログ
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

#End Region

#Region "Device Admin Info"

        '' <summary>
        ''【大項目】									: 管理者権限情報
        ''【中項目】									: 消耗品
        ''【説明】
        ''消耗品の現在の情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetConsumableList() As Boolean

            ' Consumables come from AppReqGetDeviceInfoDetail rather than the parts status
            ' request. Besides RequestItem Consumable, it sets BackUp to true and sends a
            ' BackUpPassword element. The result is parsed into AdminDeviceInfo.ConsumableList.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetDeviceInfoDetail>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<RequestItem>Consumable</RequestItem>" & _
                        "<BackUp>true</BackUp>" & _
                        "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                    "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetConsumableList_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetDeviceInfoDetail", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetConsumableList_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetConsumableList(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) = False Then
                        ' A parse failure returns before the success log, so nothing is logged for
                        ' this case.
                        Return False
                    End If
                    '' ログ
                    log("GetConsumableList", True)
                Else
                    ' A fault sets GET_OPTION, the same code the parts readers use.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)

                    '' ログ
                    GetOpenApiError()
                    log("GetConsumableList", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                ' The success log has already run inside the ack branch.
                Return True

            Catch ex As Exception
                '' ログ
                log("GetConsumableList", False)
                Return False
            End Try

        End Function

#End Region

#Region "Device BoxInfo"

        '' <summary>
        ''【大項目】									: デバイス情報
        ''【中項目】									: ボックス構成
        ''【説明】
        ''ボックス構成情報を取得する。
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetBoxConfiguration() As Boolean

            ' The request has no RequestItem; only the operator key is sent. The parsed result
            ' goes to DeviceDataB02.DeviceBox.BoxConfigurationInfo rather than AdminDeviceInfo.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetBoxConfiguration>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                    "</AppReqGetBoxConfiguration>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            Try
                myLogger.XmlLog("GetBoxConfiguration_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetBoxConfiguration", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetBoxConfiguration_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetBoxConfiguration(myResponseData, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False Then
                        ' A parse failure returns before the success log and without setting
                        ' LastError.
                        Return False
                    End If
                    '' ログ
                    log("GetBoxConfiguration", True)
                Else
                    ' A fault sets GET_BOX_CONFIG, which lets callers tell this failure apart from
                    ' the parts and consumable reads.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)

                    '' ログ
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    '' ログ
                    Return False
                End If
                Return True

            Catch ex As Exception
                '' ログ
                log("GetBoxConfiguration", False)
                Return False
            End Try

        End Function

#End Region

#Region "Counter"


        '' <summary>
        ''【大項目】									: カウンタ情報
        ''【説明】
        ''カウンタ情報を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Public Function GetCounter() As Boolean

            ' The total counters are read first. If that fails, the by-size read is skipped and
            ' LastError keeps whatever GetCounter_Total set.
            If GetCounter_Total() = False Then
                Return False
            End If

            ' Runs only after the total read succeeded. Both reads parse into the same
            ' AdminDeviceInfo.CounterInfo object, so a failure here leaves CounterInfo updated
            ' with the totals only.
            If GetCounter_BySize() = False Then
                Return False
            End If

            ' True only when both counter requests and both parses succeeded.
            Return True

        End Function


        '' <summary>
        ''【大項目】									: カウンタ情報
        ''【中項目】									: 合計
        ''【説明】
        ''【備考】
        ''</summary>
        Public Function GetCounter_Total() As Boolean
            ' Same AppReqGetCounterInfo request as GetCounter_BySize, with RequestItem Total.
            Dim myRequestData As String = String.Format( _
                    "<AppReqGetCounterInfo>" & _
                            "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<RequestItem>Total</RequestItem>" & _
                    "</AppReqGetCounterInfo>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetCounter_Total_In", myRequestData)

                Dim myResponseData As String = m_Req.Request("AppReqGetCounterInfo", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetCounter_Total_Out", myResponseData)

                m_Response = myResponseData


                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetCounter_Total(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                        ' A parse failure returns without the success log or a LastError change.
                        Return False
                    End If
                    '' ログ
                    log("GetCounterTotal", True)
                Else
                    ' A fault sets GET_COUNTER_TOTAL; the by-size read uses GET_COUNTER_SIZE, so
                    ' LastError shows which of the two failed.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)

                    '' ログ
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    '' ログ
                    Return False
                End If

                ' Reached only after IsAck and SetCounter_Total both succeed.
                Return True
            Catch ex As Exception
                '' ログ
                log("GetCounterTotal", False)
                Return False
            End Try

        End Function

        '' <summary>
        ''【大項目】									: カウンタ情報
        ''【中項目】									: 用紙サイズ/画質別
        ''【説明】
        ''【備考】
        ''</summary>
        Public Function GetCounter_BySize() As Boolean
            ' RequestItem BySize on the same counter request. It is parsed into the same
            ' CounterInfo object as the totals.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetCounterInfo>" & _
                            "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<RequestItem>BySize</RequestItem>" & _
                    "</AppReqGetCounterInfo>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetCounter_BySize_In", myRequestData)

                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetCounterInfo", intConnectionMode, intTimeOut, myRequestData)
                myLogger.XmlLog("GetCounter_BySize_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetCounter_BySize(myResponseData, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                        ' A parse failure returns without logging or a LastError change.
                        Return False
                    End If
                    '' ログ
                    log("GetCounterSize", True)
                Else
                    ' A fault sets GET_COUNTER_SIZE and logs under "GetCounterSize".
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    '' ログ
                    Return False
                End If

                Return True
            Catch ex As Exception
                '' ログ
                log("GetCounterSize", False)
                Return False
            End Try
        End Function
#End Region

#Region "BoxData"

        '' <summary>
        ''【大項目】									: ボックス
        ''【説明】
        ''ボックス情報を取得する。
        ''【引数】
        ''	[in]_MaxNumberOfBox			: ローカルで使用するメールボックスの枚数
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            '' ユーザーボックス一覧取得
            If GetUserBoxList() = False Then
                ' Box data is read only through GetUserBoxList. On failure, GET_BOX replaces any
                ' LastError that GetUserBoxList may have set.
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

#End Region

#Region "Audit Log Status"

        '' <summary>
        ''【大項目】									: 監査ログ
        ''【説明】
        ''監査ログの状態を取得する
        ''【備考】
        ''</summary>
        ''' <returns></returns>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean

            ' The request carries only the operator key. The result is returned through the ByRef
            ' res parameter rather than stored on m_targetDevice.
            Dim myRequestData As String = _
                String.Format( _
                    "<AppReqGetLogStatus>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                    "</AppReqGetLogStatus>", _
                    m_AuthKey)

            Dim intConnectionMode As Integer = 0
            Dim intTimeOut As Integer = 0

            '' ログ
            Try
                myLogger.XmlLog("GetAuditLogStatus_In", myRequestData)

                ' Holds the status text that SetAuditLogStatus pulls out of an acked reply.
                Dim strStatus As String
                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetLogStatus", intConnectionMode, intTimeOut, myRequestData)

                myLogger.XmlLog("GetAuditLogStatus_Out", myResponseData)

                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    ' Unlike the other parsers, this one returns the status as a string and writes
                    ' into no object.
                    strStatus = Utility.CMessageUtility.SetAuditLogStatus(myResponseData, m_MessageNamespace)
                    ' An empty status is treated as a parse failure. It returns False with res and
                    ' LastError unchanged, but is logged as a failure.
                    If strStatus = "" Then
                        '' ログ
                        log("GetAuditLogStatus", False)
                        Return False
                    End If
                    '' ログ
                    log("GetAuditLogStatus", True)

                    ' The text is matched against "Unknown", "Normal", "Full" and "Nearfull". Any
                    ' other non-empty value matches no branch, so res keeps the caller's value
                    ' while the method still returns True.
                    If strStatus = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf strStatus = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf strStatus = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf strStatus = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If

                    ' Returns True once a non-empty status has been read, whether or not it
                    ' matched a known value.
                    Return True
                Else
                    ' A fault sets LastError to GET_COUNTER_SIZE, the same code GetCounter_BySize
                    ' uses.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

            Catch ex As Exception
                '' ログ
                log("GetAuditLogStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the program page names into DeviceDataB02.Address.ProgramPageNameInf, but only
        ''' when isSupportAbbr reports support.
        ''' </summary>
        Public Function GetProgramPageName() As Boolean
            ' abbが対応していない場合は処理を行なわない
            If isSupportAbbr() = False Then
                ' Without support, no request is sent and the method reports success, so callers
                ' cannot tell a skipped read from a completed one.
                Return True
            End If

            Dim myRequestData As String = _
                String.Format(
                 "<AppReqGetProgramPageName>" & _
                    "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                 "</AppReqGetProgramPageName>", _
                m_AuthKey)

            Dim intConnectionMode As Integer = 0
            ' The only reader in this document that passes a non-zero timeout to m_Req.Request;
            ' all others pass 0.
            Dim intTimeOut As Integer = 1000

            '' ログ
            Try
                myLogger.XmlLog("GetProgramPageName_In", myRequestData)
                Dim myResponseData As String = _
                    m_Req.Request("AppReqGetProgramPageName", intConnectionMode, intTimeOut, myRequestData)

                '' ログ
                myLogger.XmlLog("GetProgramPageName_Out", myResponseData)
                m_Response = myResponseData

                '返信データが正常かチェックする
                If Utility.CMessageUtility.IsAck(myResponseData, m_MessageNamespace) Then
                    '' 内部オブジェクトを更新する
                    If Utility.CMessageUtility.SetProgramPageNameInf(myResponseData, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then
                        ' A parse failure returns before the success log and without a LastError
                        ' change.
                        Return False
                    End If
                    '' ログ
                    log("GetProgramPageName", True)
                Else
                    ' A fault sets GET_OPTION, the code the parts and consumable readers also use.
                    m_Fault = Utility.CMessageUtility.GetFault(myResponseData, m_MessageNamespace)
                    '' ログ
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    ' エラーコードセット
                    LastError = ESDKLIBERROR.GET_OPTION
                    '' ログ
                    Return False
                End If

                Return True

            Catch ex As Exception
                '' ログ
                log("GetProgramPageName", False)
                Return False
            End Try

        End Function

        ' パラメータ削除

        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            ' Removes the first element named by deleteTag, including its content and end tag,
            ' from xmlString and returns the result. The tag must appear as an exact start tag
            ' with no attributes, and its end tag must also be present.
            Dim sIndex As Integer = 0
            Dim eIndex As Integer = 0
            Dim baseString As String = ""
            Dim endTag As String = ""

            ' A bare name such as "a" becomes "<a>". A value already starting with "<" is used as
            ' given.
            If Not deleteTag.StartsWith("<") Then
                deleteTag = "<" & deleteTag & ">"
            End If

            ' Only the first occurrence is found, so repeated elements need repeated calls.
            sIndex = xmlString.IndexOf(deleteTag)
            baseString = deleteTag
            ' Inserting "/" after the first character turns "<a>" into "</a>".
            endTag = baseString.Insert(1, "/")
            ' The end index points just past the end tag. For example, in "<x><a>1</a><y/></x>"
            ' with tag "a", sIndex is 3, "</a>" starts at 7, so eIndex is 7 + 4 = 11.
            eIndex = xmlString.IndexOf(endTag) + endTag.Length
            ' Continuing the example, Remove(3, 8) cuts characters 3 through 10 and leaves
            ' "<x><y/></x>". If either tag is missing, IndexOf gives -1 and the range passed to
            ' Remove is invalid.
            xmlString = xmlString.Remove(sIndex, (eIndex - sIndex))

            Return xmlString
        End Function

#End Region

#Region "Public Use Status for SdkSequences"

        ''' <summary>
        ''' Returns True when SimpleAuthenticateMode turns on user authentication, tracking, or
        ''' both.
        ''' </summary>
        Protected Function isPublicOn(ByVal target As DataObjectV69.Device.UserAuth.CAuthSetting) As Boolean
            ' With the two checks below, modes 1 to 4 all return True, and any other mode, such as
            ' 0, returns False.
            If isUserAuthOn(target) = False AndAlso isTrackManagementOn(target) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' User authentication counts as on for modes 1 and 2.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As DataObjectV69.Device.UserAuth.CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = 1 Then
                Return True
            End If
            If target.SimpleAuthenticateMode = 2 Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Tracking management counts as on for modes 3, 4 and 2.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As DataObjectV69.Device.UserAuth.CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = 3 Then
                Return True
            End If
            If target.SimpleAuthenticateMode = 4 Then
                Return True
            End If
            ' Mode 2 also passes isUserAuthOn, so it is the one mode where both checks return
            ' True.
            If target.SimpleAuthenticateMode = 2 Then
                Return True
            End If
            Return False
        End Function

#End Region
    End Class
End Namespace
