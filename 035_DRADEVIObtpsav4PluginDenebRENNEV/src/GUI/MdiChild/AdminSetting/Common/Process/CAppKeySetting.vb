' Does for the four application key controls on an MfpAppKeySetting panel what CAdminSetting does
' for the contact fields. Each shared method casts the passed control with GetControlType and
' picks ctlAppKey1 to ctlAppKey4 from a CConst.TypeAdminSetting value. Types other than the four
' key values give an empty string, Nothing or no action. InitControl first derives three device
' capability flags through the private Is helpers, then builds each key's selectable item list
' with CAdmin.GetAppKeyItemList before initializing the control. GetDefaultData reads the key
' assignments stored in the original settings object and returns them as text, using the
' application id instead for keys bound to an Openapi application.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl


Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' Admin設定のControl操作を提供します。
    ''' </summary>
    Public Class CAppKeySetting

#Region "Public Method"

        ''' <summary>
        ''' Controlの型を変換します。
        ''' </summary>
        ''' <param name="objControl">対象のControl</param>
        ''' <returns>変換したControl</returns>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpAppKeySetting

            ' A panel that is not an MfpAppKeySetting raises InvalidCastException here, before any
            ' control is read.
            Return CType(objControl, MfpAppKeySetting)

        End Function

        ''' <summary>
        ''' 表示データを取得します。
        ''' </summary>
        ''' <param name="objControl">対象のControl</param>
        ''' <param name="enmType">対象のデータタイプ</param>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strRet As String = ""
            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)

            ' This reads GetValue, whereas GetDisplayValue reads GetText from the same four
            ' controls. An admin contact type such as ctlDeviceName matches no case and yields an
            ' empty string.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strRet = objTarget.ctlAppKey1.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strRet = objTarget.ctlAppKey2.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strRet = objTarget.ctlAppKey3.GetValue()
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strRet = objTarget.ctlAppKey4.GetValue()
            End Select

            objTarget = Nothing
            Return strRet

        End Function

        ''' <summary>
        ''' 表示データを取得します。
        ''' </summary>
        ''' <param name="objControl">対象のControl</param>
        ''' <param name="enmType">対象のデータタイプ</param>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strRet As String = ""
            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)

            ' Mirrors GetDisplayData case for case. A fifth key would need a case here, in
            ' GetDisplayData, GetControl, GetDefaultData, VisibleTargetPanel and InitControl.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    strRet = objTarget.ctlAppKey1.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey2
                    strRet = objTarget.ctlAppKey2.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey3
                    strRet = objTarget.ctlAppKey3.GetText()
                Case CConst.TypeAdminSetting.ctlAppKey4
                    strRet = objTarget.ctlAppKey4.GetText()
            End Select

            objTarget = Nothing
            Return strRet

        End Function

        ''' <summary>
        ''' 各機能のコントロールを取得します。
        ''' </summary>
        ''' <param name="objControl">取得対象の親コントロール</param>
        ''' <param name="enmType">取得対象のコントロールタイプ</param>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            Dim objRet As System.Windows.Forms.Control
            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)

            Select Case enmType

                Case CConst.TypeAdminSetting.ctlAppKey1
                    objRet = objTarget.ctlAppKey1
                Case CConst.TypeAdminSetting.ctlAppKey2
                    objRet = objTarget.ctlAppKey2
                Case CConst.TypeAdminSetting.ctlAppKey3
                    objRet = objTarget.ctlAppKey3
                Case CConst.TypeAdminSetting.ctlAppKey4
                    objRet = objTarget.ctlAppKey4

                ' Every type but the four keys returns Nothing, including the admin contact types
                ' handled by CAdminSetting.
                Case Else
                    objTarget = Nothing
                    Return Nothing
            End Select

            Return objRet

        End Function

        ''' <summary>
        ''' プラグイン起動時に取得したオリジナルのデータを取得します。
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">プラグイン起動時に取得したオリジナルのデータ保持しているオブジェクト</param>
        ''' <param name="enmType">取得対象のコントロールタイプ</param>
        ''' <param name="objControl">親コントロール</param>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV71.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As System.Windows.Forms.Control) As String

            ' objControl is not read; the result depends only on the key settings in the original
            ' settings object.
            Dim strData As String = ""

            With objOriginalDeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlAppKey1
                        strData = .Key1.ToString()
                        ' The key enum's member name is the default text. When that name is
                        ' OpenapiAppliAndIws, the application id stored for the same key is
                        ' returned instead. For example, Key2 = OpenapiAppliAndIws returns
                        ' ApplicationId2, and any other Key2 value returns its own enum name. The
                        ' comparison is ordinal and case-sensitive, so it depends on the exact
                        ' member name.
                        If (strData.Equals("OpenapiAppliAndIws") = True) Then
                            Return .ApplicationId1
                        End If

                    Case CConst.TypeAdminSetting.ctlAppKey2
                        strData = .Key2.ToString()
                        If (strData.Equals("OpenapiAppliAndIws") = True) Then
                            Return .ApplicationId2
                        End If

                    Case CConst.TypeAdminSetting.ctlAppKey3
                        strData = .Key3.ToString()
                        If (strData.Equals("OpenapiAppliAndIws") = True) Then
                            Return .ApplicationId3
                        End If

                    Case CConst.TypeAdminSetting.ctlAppKey4
                        strData = .Key4.ToString()
                        If (strData.Equals("OpenapiAppliAndIws") = True) Then
                            Return .ApplicationId4
                        End If
                End Select
            End With

            ' Reached with the enum name of a key not set to OpenapiAppliAndIws, or with an empty
            ' string for a type outside the four keys.
            Return strData

        End Function

        ''' <summary>
        ''' 削除対象と同一PANELに属するコントロールを表示します。
        ''' </summary>
        ''' <param name="objControl">親コントロール</param>
        ''' <param name="enmType">Typeのタイプ</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)

            ' Only the requested key control is made visible; the other keys keep their current
            ' Visible state.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppKey1
                    objTarget.ctlAppKey1.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey2
                    objTarget.ctlAppKey2.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey3
                    objTarget.ctlAppKey3.Visible = True
                Case CConst.TypeAdminSetting.ctlAppKey4
                    objTarget.ctlAppKey4.Visible = True
            End Select

            objTarget = Nothing

        End Sub

        ''' <summary>
        ''' コントロールの値をオブジェクトへセットします。
        ''' </summary>
        ''' <param name="objControl">対象となるコントロール </param>
        ''' <param name="objDeviceAdminSetting">DataObjectV71.Device.CDeviceAdminSettingクラスのオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, _
                                      ByRef objDeviceAdminSetting As DataObjectV71.Device.CDeviceAdminSetting)

            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)
            ' The panel's own GUIToObject writes the key selections into the settings object; this
            ' wrapper only casts and forwards.
            objTarget.GUIToObject(objDeviceAdminSetting)
            objTarget = Nothing

        End Sub

        ''' <summary>
        ''' コントロールの初期化を行います。
        ''' </summary>
        ''' <param name="objControl">対象となるコントロール </param>
        ''' <param name="objParameterInfo">スプレット構築に必要なδ設定情報</param>
        ''' <param name="objDevice">デバイス情報オブジェクト</param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, _
                                  ByVal objParameterInfo As CParameterInfo, _
                                  ByVal objDevice As DataObjectV71.CDevice)

            ' The three flags are computed once and reused for all four keys. Together with the
            ' web browser function bit and the first OpenapiAppList entry's AppListName, they are
            ' the inputs from which GetAppKeyItemList builds each key's choice list.
            Dim blnSoftKeyBoard As Boolean = IsVoice(objDevice)
            Dim blnAppliAndIws As Boolean = IsOpenapiAppli(objDevice)
            Dim bllSlidFound As Boolean = IsSlid(objDevice)

            Dim objTarget As MfpAppKeySetting = GetControlType(objControl)

            ' No validation definition is passed (Nothing), and unlike the admin controls no
            ' read-only flag is given. Indexing OpenapiAppList(0) requires the list to hold at
            ' least one entry, or this call fails before any key is initialized.
            objTarget.ctlAppKey1.InitControl(Nothing, _
                                             Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility.CAdmin.GetAppKeyItemList( _
                                             objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                             blnSoftKeyBoard, _
                                             blnAppliAndIws, _
                                             objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                             bllSlidFound, _
                                             objDevice), _
                                             objTarget.ToolTip1, _
                                             objParameterInfo, _
                                             CConst.DoDispValueOnSpread.Yes)

            ' Keys 2 to 4 call GetAppKeyItemList with exactly the arguments used for key 1, so a
            ' change to those inputs must be made in all four calls.
            objTarget.ctlAppKey2.InitControl(Nothing, _
                                             Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility.CAdmin.GetAppKeyItemList( _
                                             objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                             blnSoftKeyBoard, _
                                             blnAppliAndIws, _
                                             objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                             bllSlidFound, _
                                             objDevice), _
                                             objTarget.ToolTip1, _
                                             objParameterInfo, _
                                             CConst.DoDispValueOnSpread.Yes)

            objTarget.ctlAppKey3.InitControl(Nothing, _
                                             Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility.CAdmin.GetAppKeyItemList( _
                                             objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                             blnSoftKeyBoard, _
                                             blnAppliAndIws, _
                                             objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                             bllSlidFound, _
                                             objDevice), _
                                             objTarget.ToolTip1, _
                                             objParameterInfo, _
                                             CConst.DoDispValueOnSpread.Yes)

            objTarget.ctlAppKey4.InitControl(Nothing, _
                                             Global.DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility.CAdmin.GetAppKeyItemList( _
                                             objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, _
                                             blnSoftKeyBoard, _
                                             blnAppliAndIws, _
                                             objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                             bllSlidFound, _
                                             objDevice), _
                                             objTarget.ToolTip1, _
                                             objParameterInfo, _
                                             CConst.DoDispValueOnSpread.Yes)

            objTarget = Nothing

        End Sub

#End Region

#Region "Private Method"

        ''' <summary>
        ''' Voice関連処理を行うか否かを取得します。
        ''' </summary>
        ''' <returns>True : 行う/ False : 行わない</returns>
        Private Shared Function IsVoice(ByVal objDevice As DataObjectV71.CDevice) As Boolean

            ' Both the voice guidance function bit and the voice data extension flag must be set.
            ' On Booleans, And evaluates both operands, so, for example, guidance True with voice
            ' data False gives False.
            If ((objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance) And _
                (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData)) Then
                Return True

            Else
                Return False

            End If

        End Function


        ''' <summary>
        ''' Openapi Applicationの有無を確認します。
        ''' </summary>
        ''' <param name="objDevice">対象のデバイス</param>
        ''' <returns>True : 有り / False : 無し</returns>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DataObjectV71.CDevice) As Boolean

            ' True when the Openapi application entry list holds at least one entry; an empty list
            ' gives False.
            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0) Then
                Return True

            Else

                Return False
            End If

        End Function

        ''' <summary>
        ''' SlidPanelの有無を確認します。
        ''' </summary>
        ''' <param name="objDevice">対象のデバイス</param>
        ''' <returns>True : 有り / False : 無し</returns>
        Private Shared Function IsSlid(ByVal objDevice As DataObjectV71.CDevice) As Boolean

            ' Returns the device's IsSlidePanel support flag as it stands.
            If (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel = True) Then
                Return True

            Else
                Return False
            End If

        End Function

#End Region

    End Class
End Namespace
