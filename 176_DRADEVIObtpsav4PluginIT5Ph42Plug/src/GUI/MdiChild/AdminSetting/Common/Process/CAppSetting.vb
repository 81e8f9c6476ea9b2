' Shared helpers that let generic admin-setting code handle the application-setting panel. Each
' public method except GetDefaultData casts the given Control to MfpAppSetting and acts on its
' single child, ctlAppSetting, when the requested type is ctlAppSetting. InitControl fills that
' child with an application group list taken from the device's Openapi settings. GetDisplayData
' and GetDisplayValue read back its value and text, and GUIToObject hands the whole panel to the
' panel's own GUIToObject, which writes into the settings object. GetDefaultData reads the stored
' permanent value instead, picking the GroupAffiliationAppList entry whose index is held in a
' control's Tag; no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace GUI.MdiChild.AdminSetting.Common.Process

    '''======================================================================
    '''<clsName>
    ''' CAppSetting
    '''</clsName>
    '''<summary>
    ''' AppSetting共通処理クラス
    '''</summary>
    '''<remarks>
    '''AppSettingの表示内容取得、GUI→オブジェクト変換、GUI初期表示処理
    '''等を行うクラス
    '''</remarks>
    '''<createDate>
    ''' 2015.04.08
    '''</createDate>
    '''<updateDate>
    ''' 
    '''</updateDate>
    '''======================================================================
    Public Class CAppSetting

        ''' <summary>Control→MfpControlへの型変換</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>変換後Control</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppSetting
            ' DirectCast does no conversion: a control of any other type throws
            ' InvalidCastException, and Nothing comes back as Nothing, so the caller's next member
            ' access fails instead. Every public method except GetDefaultData goes through here.
            Return DirectCast(objControl, MfpAppSetting)
        End Function

        ''' <summary>表示データ取得</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>内部データ</returns>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Any type other than ctlAppSetting leaves this empty string as the result.
            Dim strResult As String = ""

            Dim objMfpAppSetting As MfpAppSetting
            objMfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' GetValue gives the stored value, while GetDisplayValue reads the same child
                    ' with GetText; both choose the child by the same enmType.
                    strResult = objMfpAppSetting.ctlAppSetting.GetValue()
                Case Else
                    'NOP
            End Select
            ' Clearing the local only drops this reference and does not dispose the control.
            objMfpAppSetting = Nothing

            Return strResult
        End Function

        ''' <summary>表示文字列取得</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>テキスト</returns>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strResult As String = ""

            Dim objMfpAppSetting As MfpAppSetting
            objMfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    strResult = objMfpAppSetting.ctlAppSetting.GetText()
                Case Else
                    'NOP
            End Select
            objMfpAppSetting = Nothing

            Return strResult
        End Function

        ''' <summary>コントロールを取得する</summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim targetControl As Control
            Dim objMfpControl As MfpAppSetting
            objMfpControl = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' The child is returned as a plain Control; unknown types return Nothing, so
                    ' callers must check the result before use.
                    targetControl = objMfpControl.ctlAppSetting

                Case Else
                    'NOP
                    objMfpControl = Nothing
                    targetControl = Nothing

            End Select

            Return targetControl
        End Function

        ''' <summary>GetDefaultData</summary>
        ''' <param name="objOriginalDeviceAdminSetting">DeviceAdminSetting</param>
        ''' <returns>内部データ</returns>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting _
                                  , ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strResult As String = ""

            'PERMANENT SETTING(Parameter)を用意
            Dim objPermanentList As DataObjectV613.Device.AdminSetting.Permanent.CGroupAffiliationAppList
            ' Reads stored data rather than the screen: the group affiliation list under the
            ' original settings' panel section.
            objPermanentList = objOriginalDeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting

                    Dim intIndex As Integer = 0
                    Dim strText As String = String.Empty

                    ' Here objControl is not cast to the panel; only its Tag is read, so the
                    ' control passed must carry a list index in its Tag. A missing Tag leaves the
                    ' result empty.
                    If Not objControl.Tag Is Nothing Then
                        Integer.TryParse(objControl.Tag.ToString(), intIndex)
                        ' The Tag string is converted with CType to pick the list entry, e.g. Tag
                        ' "2" returns the AppGroupIndex of entry 2. A Tag that is not an integer
                        ' string makes CType throw InvalidCastException.
                        strResult = objPermanentList(CType(objControl.Tag.ToString, Integer)).AppGroupIndex
                    End If
                Case Else
                    'NOP
            End Select
            objPermanentList = Nothing

            Return strResult
        End Function

        ''' <summary>パネル表示</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <param name="enmType">管理情報システム設定タイプ</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpAppSetting As MfpAppSetting
            objMfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' Only ever shows the child; nothing in this class hides it again.
                    objMfpAppSetting.ctlAppSetting.Visible = True
                Case Else
                    'NOP
            End Select
            objMfpAppSetting = Nothing
        End Sub

        ''' <summary>GUI情報をオブジェクトに設定</summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objDeviceAdminSetting">データオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfpAppSetting As MfpAppSetting
            objMfpAppSetting = GetControlType(objControl)
            ' The panel control does the actual conversion; the ByRef argument is passed straight
            ' on to it, and enmType plays no part.
            objMfpAppSetting.GUIToObject(objDeviceAdminSetting)
            objMfpAppSetting = Nothing
        End Sub

        ''' <summary>コントロール初期化</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        ''' <param name="objDevice"></param>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As DataObjectV613.CDevice)
            'アプリケーショングループ一覧を取得する
            Dim aryAppGroupList As ArrayList = CAdmin.GetAppGroupItemList(True, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)

            Dim objMfpAppSetting As MfpAppSetting
            objMfpAppSetting = GetControlType(objControl)
            ' The group list built from the device's OpenapiAppGroupList becomes the child's
            ' choices. Nothing goes in the first argument, where CBoxSetting's InitControl passes
            ' its On message, and DoDispValueOnSpread.Yes is passed as in CBoxSetting.
            objMfpAppSetting.ctlAppSetting.InitControl(Nothing, aryAppGroupList, objMfpAppSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpAppSetting = Nothing
        End Sub

        ' ''' <summary>
        ' ''' アプリケーション上でVoiceする
        ' ''' </summary>
        ' ''' <param name="objDevice">デバイスオブジェクト</param>
        ' ''' <returns>Voice対象true:対象外false</returns>
        Private Shared Function IsVoice(ByVal objDevice As DataObjectV613.CDevice) As Boolean

            ' True only when the device reports the voice-guidance function bit and its extension
            ' functions mark voice data. And evaluates both sides, so both object chains must be
            ' non-null even when the first test is False.
            If (objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance = True) And
                         (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData = True) Then
                Return True
            Else
                Return False
            End If

        End Function

        ' ''' <summary>
        ' ''' Openapi対象機かチェックする
        ' ''' </summary>
        ' ''' <param name="objDevice">デバイスオブジェクト</param>
        ' ''' <returns>対象機true:対象外false</returns>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As DataObjectV613.CDevice) As Boolean

            ' Any entry at all in the Openapi application entry list counts; an empty list returns
            ' False.
            If (objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0) Then
                Return True
            Else
                Return False
            End If

        End Function

    End Class

End Namespace
