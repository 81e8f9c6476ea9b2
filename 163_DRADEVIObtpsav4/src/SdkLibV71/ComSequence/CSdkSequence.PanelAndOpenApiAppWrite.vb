' Sends XML requests through m_Req to read the device's System detail and to write permanent
' Admin, System, Panel and top-menu settings, the custom application list, the group list, group
' affiliations and their icons. The methods share one path: check that the relevant part of
' m_targetDevice.DeviceData has something to send, have CMessageUtility build an XML fragment,
' wrap it with m_AuthKey (and m_LockKey for writes and deletes), log a masked copy, send it, log
' the reply and keep it in m_Response. An acknowledged reply yields True. Any other reply fills
' m_Fault and calls GetOpenApiError before returning False, and an exception also returns False.
' The icon uploads stage the image in a temporary file under m_DataFolder and delete it in a
' Finally block.
Option Strict Off
Option Explicit On
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV71.ComSequence
    ''' <summary>
    ''' Commonlayer アクセスを伴うシーケンスの定義
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Partial Public MustInherit Class CSdkSequence

#Region "Field - Instance"

        'V4.2 Add


#End Region

#Region "Method - Public"


        ''' <summary>
        ''' デバイス詳細情報（System）の取得
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_System() As Boolean

            ' This asks only for the System item of the device detail. {0} receives m_AuthKey, and
            ' unlike the write requests no LockKey element is sent.
            Const _Request As String = "<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"
            Const _Function As String = "AppReqGetDeviceInfoDetail"

            Dim bRet As Boolean
            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            ' Gen and Retry start at zero on every call and are passed straight to m_Req.Request.
            ' Nothing in this method reads them afterwards.
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0


            ' String.Format renders a Nothing m_AuthKey as an empty AuthKey element rather than
            ' raising.
            xmlReq = String.Format(_Request, m_AuthKey)
            Try
                'Send AppReq
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", MaskKeysForLog(xmlReq))
                ' The operation name travels separately from the full XML body. If Request throws,
                ' the Catch below returns False without writing a Me.log entry.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", xmlResponse)

                ' The raw reply is stored before it is interpreted, so m_Response reflects this
                ' call for both ack and fault replies. It keeps its earlier value only when
                ' Request throws.
                m_Response = xmlResponse

                ' On an ack, SetProductName parses the reply into DeviceDataB02's
                ' DeviceGeneralInfo. DeviceDataB02 is the same tree that WritePanelTopMenuList
                ' uses as its comparison baseline.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    'V4.2
                    'ジェネラル情報の取得
                    bRet = CMessageUtility.SetProductName(xmlResponse, _
                                                          m_MessageNamespace, _
                                                          m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)

                    ' A parse failure returns False without setting m_Fault or calling
                    ' GetOpenApiError, so m_Fault may still hold an earlier fault.
                    If bRet = False Then
                        Return False
                    Else
                        'V4.2 Add
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    End If
                Else
                    ' Any non-ack reply counts as a fault. GetFault must fill m_Fault first
                    ' because GetOpenApiError branches on the error ID it holds.
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Unlike the write methods, this catch records nothing through Me.log.
                Return False
            End Try

            ' m_ProductName is refreshed only on this success path, after the parse has succeeded.
            Return True

        End Function


        ''' <summary>
        ''' Admin(永続パラメータの設定)アクセス
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteAdminPermanentSetting() As Boolean

            ' The Admin, System, Panel and PanelTopMenu writes all use this one operation. The
            ' RequestItem element in the body selects which settings block is applied.
            Const _Function As String = "AppReqSetDevicePermanentSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                ' An absent Admin block counts as success and sends no request, so having nothing
                ' configured is not an error.
                Return True
            End If

            ' The Admin fragment builder also receives the S/MIME IsCondition flag from
            ' NetworkSetting, so the XML can depend on data outside the Admin block. A builder
            ' exception lands in the Catch and returns False.
            Try

                'PermanentSettingのXML作成
                PermanentSetting = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)


                ' The placeholders are AuthKey, LockKey, then the settings fragment. {2} is
                ' spliced in as raw text, so the fragment must already be well-formed XML.
                _Request = "<AppReqSetDevicePermanentSetting>" & _
                           "<RequestItem>Admin</RequestItem>" & _
                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                           "<LockKey>{1}</LockKey>" & _
                           "{2}" & _
                           "</AppReqSetDevicePermanentSetting>"

                ' Example: auth key A, lock key L and fragment F give
                ' ...<AuthKey>A</AuthKey></OperatorInfo><LockKey>L</LockKey>F</AppReqSetDevicePermanentSetting>.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)


                'Send AppReq
                myLogger.XmlLog("WriteAdminPermanentSetting_In", MaskKeysForLog(xmlReq))
                ' MaskKeysForLog changes only the logged copy. The unmasked xmlReq is what Request
                ' sends.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", xmlResponse)

                m_Response = xmlResponse


                ' Both success and failure are reported through Me.log under the method's own
                ' name.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteAdminPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from the builder, Request or IsAck all end here, and m_Fault is not
                ' updated on this path.
                Me.log("WriteAdminPermanentSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' System(永続パラメータの設定)アクセス
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteSystemSetting() As Boolean

            ' This is the same operation as the Admin write, with RequestItem System.
            Const _Function As String = "AppReqSetDevicePermanentSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                ' A missing SystemPermanentSetting is success with no request.
                Return True
            End If

            ' The System fragment builder takes only the settings object and namespace, with no
            ' extra device flag.
            Try

                'PermanentSettingのXML作成

                PermanentSetting = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)


                _Request = "<AppReqSetDevicePermanentSetting>" & _
                           "<RequestItem>System</RequestItem>" & _
                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                           "<LockKey>{1}</LockKey>" & _
                           "{2}" & _
                           "</AppReqSetDevicePermanentSetting>"

                ' The placeholder order matches the Admin write: AuthKey, LockKey, fragment.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)

                'Send AppReq
                myLogger.XmlLog("WriteSystemSetting_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WriteSystemSetting_Out", xmlResponse)

                m_Response = xmlResponse


                ' An ack is logged as True and falls through to return True after the If.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteSystemSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' As with the other writers, an exception is logged as a failure and m_Fault is
                ' left untouched.
                Me.log("WriteSystemSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Panel(ローカルキーカウンター)アクセス
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WritePanelSetting() As Boolean

            ' This is the same operation again, with RequestItem Panel.
            Const _Function As String = "AppReqSetDevicePermanentSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
                ' Only the Panel object is tested here. The application, group and top-menu
                ' methods below read through this same Panel object and test only their own lists,
                ' so they rely on Panel being present.
                Return True
            End If

            ' The Panel builder also receives PanelSizeInDouble from the device's SupportFunction
            ' detail, so the same Panel data can serialize differently depending on that value.
            Try

                'PermanentSettingのXML作成
                'V4.1 Changed
                PermanentSetting = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, _
                                                                                    m_MessageNamespace, _
                                                                                    m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble)

                _Request = "<AppReqSetDevicePermanentSetting>" & _
                           "<RequestItem>Panel</RequestItem>" & _
                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                           "<LockKey>{1}</LockKey>" & _
                           "{2}" & _
                           "</AppReqSetDevicePermanentSetting>"


                ' AuthKey, LockKey, then the Panel fragment.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)

                'Send AppReq
                myLogger.XmlLog("WritePanelSetting_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WritePanelSetting_Out", xmlResponse)

                m_Response = xmlResponse

                ' Ack handling is identical to the other permanent-setting writes.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WritePanelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WritePanelSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Failures of the builder or the transport both end here as False.
                Me.log("WritePanelSetting", False)
                Return False
            End Try

        End Function


        'V4.0.2.2 Add Start
        ''' <summary>
        ''' OpenapiAppList（OpenAPIアプリケーション一覧）の設定
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteOpenapiAppList() As Boolean

            ' The application-list and group-list writes share this operation. The ApplicationList
            ' element tells them apart: App here, Group in WriteOpenapiAppGroupList.
            Const _Function As String = "AppReqSetOpenapiAppSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                ' A missing application list is success with no request.
                Return True
            End If

            ' GetOpenapiAppList serializes the whole list into one fragment placed after the
            ' ApplicationList element.
            Try

                'PermanentSettingのXML作成
                PermanentSetting = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)


                ' Unlike the permanent-setting requests there is no RequestItem. ApplicationList
                ' sits between LockKey and the fragment.
                _Request = "<AppReqSetOpenapiAppSetting>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>App</ApplicationList>" & _
                            "{2}" & _
                           "</AppReqSetOpenapiAppSetting>"

                ' The fragment goes into {2} after the fixed App selector.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)


                'Send AppReq
                myLogger.XmlLog("WriteOpenapiAppList_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WriteOpenapiAppList_Out", xmlResponse)

                m_Response = xmlResponse


                ' On an ack, the list is logged as written and True is returned.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteOpenapiAppList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteOpenapiAppList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception here leaves m_Response as it was before the call if Request was
                ' never reached.
                Me.log("WriteOpenapiAppList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' OpenapiAppIcon（OpenAPIアプリケーション一覧のアイコン）の削除
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteOpenapiAppIcon_App() As Boolean

            ' This operation removes an icon and is used for both the App target and a Group
            ' target.
            Const _Function As String = "AppReqDeleteOpenapiAppIcon"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim _Request As String


            'Reset対象が０なら何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                ' A missing application list means there is nothing to reset.
                Return True
            End If
            'アイコン登録されていれば何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = True Then
                ' Only the first entry's IsIconRegistration decides. This method and
                ' WriteOpenapiAppIcon_App test the same flag with opposite values, so for a
                ' non-empty list exactly one of them sends a request: True uploads an icon, False
                ' deletes it.
                Return True

            End If

            Try

                ' The App delete carries no icon data and no FileSize, only the App target.
                _Request = "<AppReqDeleteOpenapiAppIcon>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>App</ApplicationList>" & _
                           "</AppReqDeleteOpenapiAppIcon>"

                ' Only two placeholders are used, AuthKey and LockKey.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey)

                'Send AppReq
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", MaskKeysForLog(xmlReq))
                ' This is a plain request with no attachment, unlike the icon uploads.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", xmlResponse)

                m_Response = xmlResponse

                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("DeleteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("DeleteOpenapiAppIcon_App", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception yields False and a failure log entry; no temporary file is involved
                ' here.
                Me.log("DeleteOpenapiAppIcon_App", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' OpenapiAppIcon（OpenAPIアプリケーション一覧のアイコン）の設定
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteOpenapiAppIcon_App() As Boolean

            ' The App and Group icon uploads share this operation. The Group variant adds an Index
            ' element.
            Const _Function As String = "AppReqSetOpenapiAppIcon"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim _Request As String
            ' This stays an empty string until the Try assigns it, so the Finally cleanup can tell
            ' whether a temporary name was ever built.
            Dim sDataFileName As String = ""
            ' The same value is given to MakeAttachDataFile_IconData and then reported to the
            ' device as FileSize.
            Dim lSize As Integer = 15414

            'Reset対象が０なら何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If
            'アイコン登録されていなければ何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                ' This mirrors the delete check: only a registered icon on the first entry is
                ' uploaded.
                Return True

            End If

            ' The temporary name is m_DataFolder joined directly with Icontemp_App_ and a
            ' non-negative value from m_rnd.Next, so m_DataFolder must end with a path separator.
            ' For example, a Next value of 4711 gives that folder plus Icontemp_App_4711.bin.
            Try

                'テンポラリファイル名を生成
                sDataFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                'Icon作成
                CMessageUtility.MakeAttachDataFile_IconData(sDataFileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, lSize)

                ' FileSize takes lSize. The icon bytes travel in the staged file, not inside the
                ' XML.
                _Request = "<AppReqSetOpenapiAppIcon>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>App</ApplicationList>" & _
                            "<FileSize>{2}</FileSize>" & _
                           "</AppReqSetOpenapiAppIcon>"


                ' The placeholders are AuthKey, LockKey and the size.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, lSize)

                'Send AppReq
                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", MaskKeysForLog(xmlReq))
                ' This overload of Request also receives the staged file name and True, so the
                ' file is handed over with the request.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq, sDataFileName, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", xmlResponse)

                m_Response = xmlResponse

                ' The ack check and fault handling match the text-only writers.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' Cleanup runs on success, fault and exception alike. The name test skips the case
                ' where the exception came before a name was built, and File.Exists skips a file
                ' that was never written.
                If Not sDataFileName Is Nothing AndAlso Not "".Equals(sDataFileName) AndAlso File.Exists(sDataFileName) Then
                    Try
                        ' A failed delete is swallowed, so cleanup never changes the True or False
                        ' the method already decided on.
                        File.Delete(sDataFileName)
                    Catch ex As Exception

                    End Try
                End If
            End Try


        End Function

        ''' <summary>
        ''' OpenapiAppGroupList（OpenAPIグループの設定情報）の設定
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteOpenapiAppGroupList() As Boolean

            ' This is the same operation as the application-list write, with ApplicationList set
            ' to Group.
            Const _Function As String = "AppReqSetOpenapiAppSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
                ' A missing group list is success with no request.
                Return True
            End If

            ' GetOpenapiAppGroup serializes every group in the list into one fragment.
            Try

                'PermanentSettingのXML作成
                PermanentSetting = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)


                ' The layout matches WriteOpenapiAppList except for the Group selector.
                _Request = "<AppReqSetOpenapiAppSetting>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>Group</ApplicationList>" & _
                            "{2}" & _
                           "</AppReqSetOpenapiAppSetting>"

                ' AuthKey, LockKey, then the group fragment.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)


                'Send AppReq
                myLogger.XmlLog("WriteOpenapiAppGroupList_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", xmlResponse)

                m_Response = xmlResponse


                ' An ack is logged under this method's name.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception from the builder or transport returns False.
                Me.log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' OpenapiAppIcon（OpenAPIグループの設定情報のアイコン）の設定
        ''' </summary>
        ''' <param name="sIndex">グループのIndex</param>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

            ' This operation is shared with the App icon upload. Here an Index element picks one
            ' group.
            Const _Function As String = "AppReqSetOpenapiAppIcon"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim _Request As String
            'V4.0.2.2 Changed
            Dim i As Integer
            Dim sDataFileName As String = ""
            Dim lSize As Integer = 15414

            ' sIndex is a one-based group number held as text. Convert.ToInt32 runs before the
            ' Try, so a non-numeric value raises to the caller instead of returning False.
            i = Convert.ToInt32(sIndex)

            'Reset対象でなければ何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i - 1) Is Nothing Then
                ' Example: sIndex "2" gives i = 2, which reads OpenapiAppGroupList(1), while the
                ' request below sends the original text "2" as the Index.
                Return True
            End If
            'アイコン登録されていなければ何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i - 1).IsIconRegistration = False Then
                ' Only a group with a registered icon is uploaded. DeleteOpenapiAppIcon_Group
                ' handles the opposite flag value for the same entry.
                Return True

            End If

            ' The staged file uses the same Icontemp_App_ naming as the application icon, with its
            ' own random suffix, and is removed in the Finally.
            Try
                'テンポラリファイル名を生成
                sDataFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                'Icon作成
                CMessageUtility.MakeAttachDataFile_IconData(sDataFileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i - 1).IconData, lSize)

                ' An OpenapiAppGroup Index element sits between ApplicationList and FileSize to
                ' choose which group's icon is set.
                _Request = "<AppReqSetOpenapiAppIcon>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>Group</ApplicationList>" & _
                            "<OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup>" & _
                            "<FileSize>{3}</FileSize>" & _
                           "</AppReqSetOpenapiAppIcon>"

                ' sIndex is inserted exactly as passed, so leading zeros or surrounding spaces
                ' that Convert.ToInt32 accepts reach the device unchanged.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, sIndex, lSize)

                'Send AppReq
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", MaskKeysForLog(xmlReq))
                ' As with the App icon, the staged file is handed to Request with True.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq, sDataFileName, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", xmlResponse)

                m_Response = xmlResponse

                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Me.log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Same best-effort removal as the App icon upload: it runs on every exit path and
                ' ignores delete errors.
                If Not sDataFileName Is Nothing AndAlso Not "".Equals(sDataFileName) AndAlso File.Exists(sDataFileName) Then
                    Try
                        File.Delete(sDataFileName)
                    Catch ex As Exception

                    End Try
                End If
            End Try


        End Function

        ''' <summary>
        ''' OpenapiAppIcon（OpenAPIグループの設定情報のアイコン）の削除
        ''' </summary>
        ''' <param name="GroupIndex">グループのIndex</param>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean

            ' This is the same delete operation as the App variant, here aimed at one group.
            Const _Function As String = "AppReqDeleteOpenapiAppIcon"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim _Request As String


            Dim i As Integer
            ' This uses the same one-based conversion as WriteOpenapiAppIcon_Group, also outside
            ' the Try.
            i = Convert.ToInt32(GroupIndex)
            'Reset対象でなければ何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i - 1) Is Nothing Then
                Return True
            End If
            'アイコン登録されていれば何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i - 1).IsIconRegistration = True Then
                ' A delete is sent only when the group's icon is not registered.
                Return True

            End If

            Try

                ' Unlike the App delete, this request carries the group Index and a literal
                ' FileSize element of 15414, the same figure the uploads use for lSize, although
                ' no file is attached.
                _Request = "<AppReqDeleteOpenapiAppIcon>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<ApplicationList>Group</ApplicationList>" & _
                            "<OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup>" & _
                            "<FileSize>15414</FileSize>" & _
                           "</AppReqDeleteOpenapiAppIcon>"

                ' GroupIndex fills {2} as passed, and the FileSize value is fixed text rather than
                ' a placeholder.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, GroupIndex)

                'Send AppReq
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", MaskKeysForLog(xmlReq))
                ' This is a plain request with no attachment.
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", xmlResponse)

                m_Response = xmlResponse

                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("DeleteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("DeleteOpenapiAppIcon_Group", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception yields False with a failure log entry.
                Me.log("DeleteOpenapiAppIcon_Group", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' GroupAffiliationAppList（グループ所属設定）の設定 
        ''' KIP800では動作確認していないのでデフォルト値のlengthにて動作を確認
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteGroupAffiliationAppList() As Boolean

            ' This operation has neither a RequestItem nor an ApplicationList element. The body is
            ' just the credentials followed by the affiliation fragment.
            Const _Function As String = "AppReqSetOpenapiAppGroupAffiliation"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
                ' A missing affiliation list is success with no request.
                Return True
            End If

            ' GetGroupAffiliationAppList serializes the whole affiliation list in one fragment.
            Try

                'PermanentSettingのXML作成
                PermanentSetting = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)


                _Request = "<AppReqSetOpenapiAppGroupAffiliation>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "{2}" & _
                           "</AppReqSetOpenapiAppGroupAffiliation>"

                ' AuthKey, LockKey, then the affiliation fragment.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)


                'Send AppReq
                myLogger.XmlLog("WriteGroupAffiliationAppList_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", xmlResponse)

                m_Response = xmlResponse


                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' PanelTopMenuList（カスタムサービス表示設定）の設定 
        ''' OpenapiAppGroupのみ（今後OpenApi対応する場合は見直し必要）
        ''' </summary>
        ''' <returns>True:正常終了 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WritePanelTopMenuList() As Boolean

            'Sparrow 1.5では未サポートのため、SDKでは設定不要
            If m_targetDevice.IsSparrow_1_2_SFP_Device() = True Then
                ' A device for which IsSparrow_1_2_SFP_Device returns True gets no request and
                ' counts as success. This test comes before anything else, so its top-menu list is
                ' never examined.
                Return True
            End If

            ' This is the permanent-setting operation, with RequestItem PanelTopMenu.
            Const _Function As String = "AppReqSetDevicePermanentSetting"

            Dim xmlResponse As String = ""
            Dim xmlReq As String = ""
            Dim Gen As Integer = 0
            Dim Retry As Integer = 0
            Dim PermanentSetting As String
            Dim _Request As String
            'V4.0.2.2 Add
            Dim m_PanelTopMenuList As New DataObjectV71.Device.AdminSetting.Permanent.CPanelTopMenuList

            'NULLの場合何もしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                ' A missing top-menu list is success with no request.
                Return True
            End If

            ' The loop fills the local m_PanelTopMenuList, a fresh list on each call despite its
            ' prefix, with only the entries that changed.
            Try
                'V4.0.2.2 Add
                For i As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    ' Each entry of DeviceData's list is compared with the entry at the same index
                    ' in DeviceDataB02's list.
                    Dim m_setting As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    'configパラメータ'  
                    m_setting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
                    ' Only entries whose SelectFunction is OpenapiAppGroup are candidates. Every
                    ' other function type is never sent by this method.
                    If m_setting.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' An index with no counterpart in DeviceDataB02 is skipped. For example, 3
                        ' current entries against 2 baseline entries examines indexes 0 and 1
                        ' only.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                            ' Entries equal by CPanelTopMenu's own Equals are left out through the
                            ' empty Then branch. Only differing entries are added.
                            If m_setting.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Item(i)) Then
                            Else
                                m_PanelTopMenuList.Add(m_setting)
                            End If
                        End If
                    End If
                Next
                ' With no changed OpenapiAppGroup entry, nothing is sent and the method reports
                ' success.
                If m_PanelTopMenuList.Count = 0 Then
                    Return True
                End If
                'PermanentSettingのXML作成
                PermanentSetting = CMessageUtility.GetPermanentSettingPanelTopMenuList(m_PanelTopMenuList, m_MessageNamespace)


                ' The fragment holds only the filtered entries, not the full top-menu list.
                _Request = "<AppReqSetDevicePermanentSetting>" & _
                           "<RequestItem>PanelTopMenu</RequestItem>" & _
                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                           "<LockKey>{1}</LockKey>" & _
                           "{2}" & _
                           "</AppReqSetDevicePermanentSetting>"

                ' AuthKey, LockKey, then the filtered top-menu fragment.
                xmlReq = String.Format(_Request, m_AuthKey, m_LockKey, PermanentSetting)

                'Send AppReq
                myLogger.XmlLog("WritePanelTopMenuList_In", MaskKeysForLog(xmlReq))
                xmlResponse = m_Req.Request(_Function, Gen, Retry, xmlReq)
                myLogger.XmlLog("WritePanelTopMenuList_Out", xmlResponse)

                m_Response = xmlResponse

                ' An ack is logged under this method's name and returns True.
                If CMessageUtility.IsAck(xmlResponse, m_MessageNamespace) Then
                    Me.log("WritePanelTopMenuList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResponse, m_MessageNamespace)
                    'ERROR_ID分岐処理
                    Me.GetOpenApiError()
                    Me.log("WritePanelTopMenuList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception, including one from the comparison loop, returns False with a
                ' failure log entry.
                Me.log("WritePanelTopMenuList", False)
                Return False
            End Try

        End Function

#End Region

#Region "Method - Private"

#End Region

    End Class

End Namespace
