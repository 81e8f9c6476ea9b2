' Maps each CConst.TypeAdminSetting value for the device and admin contact fields to the matching
' input control on an MfpAdminSetting panel and performs one operation on it. The operations are
' reading its value or text, returning the control, making it visible, initializing it, or reading
' the value originally loaded into the settings object. Every public method receives the panel as
' a plain Control and casts it with GetControlType. Type values outside the six handled here fall
' through each Select Case, giving an empty string, Nothing or no action. InitControl pairs each
' control with its validation definition from GetDefineItem, and GUIToObject hands the panel's
' values back into the settings object.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.Common.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' Admin設定のControl操作を提供します。
    ''' </summary>
    Public Class CAdminSetting

#Region "Public Method"

        ''' <summary>
        ''' Controlの型を変換します。
        ''' </summary>
        ''' <param name="objControl">対象のControl</param>
        ''' <returns>変換したControl</returns>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpAdminSetting

            ' CType on a class type is a checked cast. A panel of any other type raises
            ' InvalidCastException. Nothing passes through unchanged, so the caller's first member
            ' access then raises NullReferenceException.
            Return CType(objControl, MfpAdminSetting)

        End Function

        ''' <summary>
        ''' 表示データを取得します。
        ''' </summary>
        ''' <param name="objControl">対象のControl</param>
        ''' <param name="enmType">対象のデータタイプ</param>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strRet As String = ""
            Dim objTarget As MfpAdminSetting = GetControlType(objControl)

            ' This reads each control's GetValue, whereas GetDisplayValue reads GetText from the
            ' same six controls. A type handled by neither list returns an empty string.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strRet = objTarget.ctlDeviceName.GetValue()
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strRet = objTarget.ctlSerialNumber.GetValue()
                Case CConst.TypeAdminSetting.ctlLocation
                    strRet = objTarget.ctlLocation.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminName
                    strRet = objTarget.ctlAdminName.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strRet = objTarget.ctlAdminPhone.GetValue()
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strRet = objTarget.ctlAdminEmail.GetValue()
            End Select

            ' Clearing objTarget only drops the local reference; the panel and its controls are
            ' left as they are.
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
            Dim objTarget As MfpAdminSetting = GetControlType(objControl)

            ' Same dispatch as GetDisplayData but through GetText. Adding a setting kind means
            ' adding a case here, in GetDisplayData and in every other Select Case in this class,
            ' including GetDefineItem.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    strRet = objTarget.ctlDeviceName.GetText()
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    strRet = objTarget.ctlSerialNumber.GetText()
                Case CConst.TypeAdminSetting.ctlLocation
                    strRet = objTarget.ctlLocation.GetText()
                Case CConst.TypeAdminSetting.ctlAdminName
                    strRet = objTarget.ctlAdminName.GetText()
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    strRet = objTarget.ctlAdminPhone.GetText()
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    strRet = objTarget.ctlAdminEmail.GetText()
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
            Dim objTarget As MfpAdminSetting = GetControlType(objControl)

            ' objRet is assigned in every listed case. Any other type returns Nothing, so callers
            ' must check the result before using it.
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    objRet = objTarget.ctlDeviceName
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objRet = objTarget.ctlSerialNumber
                Case CConst.TypeAdminSetting.ctlLocation
                    objRet = objTarget.ctlLocation
                Case CConst.TypeAdminSetting.ctlAdminName
                    objRet = objTarget.ctlAdminName
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objRet = objTarget.ctlAdminPhone
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objRet = objTarget.ctlAdminEmail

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

            ' The objControl argument is not read; the value comes only from the settings object
            ' passed in.
            Dim strRet As String = ""

            ' The device name comes from the user contact Name, the location from the user contact
            ' Location, and the serial number from the general info, while the three admin fields
            ' come from PermanentSetting.Admin. An unhandled type touches no member, so it returns
            ' an empty string even when the settings object is Nothing.
            With objOriginalDeviceAdminSetting
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlDeviceName
                        strRet = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Name
                    Case CConst.TypeAdminSetting.ctlSerialNumber
                        strRet = .DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
                    Case CConst.TypeAdminSetting.ctlLocation
                        strRet = .DeviceDetailInfo.DeviceGeneralInfo.UserContanct.Location
                    Case CConst.TypeAdminSetting.ctlAdminName
                        strRet = .PermanentSetting.Admin.Name
                    Case CConst.TypeAdminSetting.ctlAdminPhone
                        strRet = .PermanentSetting.Admin.InternalTelephone
                    Case CConst.TypeAdminSetting.ctlAdminEmail
                        strRet = .PermanentSetting.Admin.Address
                End Select
            End With

            Return strRet

        End Function

        ''' <summary>
        ''' 削除対象と同一PANELに属するコントロールを表示します。
        ''' </summary>
        ''' <param name="objControl">親コントロール</param>
        ''' <param name="enmType">Typeのタイプ</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objTarget As MfpAdminSetting = GetControlType(objControl)

            ' Only the requested control is made visible. The others keep their current Visible
            ' state, and nothing here hides a control.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlDeviceName
                    objTarget.ctlDeviceName.Visible = True
                Case CConst.TypeAdminSetting.ctlSerialNumber
                    objTarget.ctlSerialNumber.Visible = True
                Case CConst.TypeAdminSetting.ctlLocation
                    objTarget.ctlLocation.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminName
                    objTarget.ctlAdminName.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    objTarget.ctlAdminPhone.Visible = True
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    objTarget.ctlAdminEmail.Visible = True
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

            Dim objTarget As MfpAdminSetting = GetControlType(objControl)
            ' Copying the control values is done by the panel's own GUIToObject; this wrapper only
            ' casts the control and forwards the settings object.
            objTarget.GUIToObject(objDeviceAdminSetting)
            objTarget = Nothing

        End Sub

        ''' <summary>
        ''' スプレットの初期化を行います。
        ''' </summary>
        ''' <param name="objControl">対象となるコントロール </param>
        ''' <param name="objParameterInfo"> スプレット構築に必要なδ設定情報</param>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, _
                                  ByVal objParameterInfo As CParameterInfo)

            Dim objTarget As MfpAdminSetting = GetControlType(objControl)

            ' Each of the six controls gets its validation definition, a display style, the
            ' panel's shared ToolTip1, the same parameter info, a read-only flag and display on
            ' the spread enabled.
            objTarget.ctlDeviceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDeviceName), _
                                                GUI.UserComponent.PsaInputText.ControlType.TextInput_V4, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes)

            ' The serial number is the only field marked IsReadOnly.Yes. It is also the only one
            ' initialized with a Nothing definition, because GetDefineItem returns Nothing for it.
            objTarget.ctlSerialNumber.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSerialNumber), _
                                                GUI.UserComponent.PsaInputText.ControlType.TextOutput_V4, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.Yes, _
                                                CConst.DoDispValueOnSpread.Yes)

            objTarget.ctlLocation.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLocation), _
                                                GUI.UserComponent.PsaInputText.ControlType.TextInput_V4, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes)

            ' The admin name shares the TextOutput_V4 style with the serial number but is passed
            ' IsReadOnly.No. Style and read-only flag are independent arguments, so changing one
            ' does not change the other.
            objTarget.ctlAdminName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminName), _
                                                GUI.UserComponent.PsaInputText.ControlType.TextOutput_V4, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes)

            ' The admin phone is the only field here built with the ComboBox_V4 style.
            objTarget.ctlAdminPhone.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminPhone), _
                                                GUI.UserComponent.PsaInputText.ControlType.ComboBox_V4, _
                                                objTarget.ToolTip1, _
                                                objParameterInfo, _
                                                CConst.IsReadOnly.No, _
                                                CConst.DoDispValueOnSpread.Yes)

            objTarget.ctlAdminEmail.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlAdminEmail), _
                            GUI.UserComponent.PsaInputText.ControlType.TextInput_V4, _
                            objTarget.ToolTip1, _
                            objParameterInfo, _
                            CConst.IsReadOnly.No, _
                            CConst.DoDispValueOnSpread.Yes)

            objTarget = Nothing

        End Sub
#End Region

#Region "Private Method"

        ''' <summary>
        ''' Validate用クラスを取得します。
        ''' </summary>
        ''' <param name="enmType">対象のType</param>
        ''' <returns>Validate用クラス</returns>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

            ' Returns the validator definition for each setting kind. Device name and location get
            ' the user contact Name and Location definitions. The three admin fields get the admin
            ' Name, InternalTelephone and Address definitions. The serial number and any unlisted
            ' type get Nothing, which InitControl passes on unchanged.
            Select Case enmType

                Case CConst.TypeAdminSetting.ctlDeviceName
                    Return Define.Validater.DefDeviceInfoDetail_System.UserContact.Name

                Case CConst.TypeAdminSetting.ctlSerialNumber
                    Return Nothing
                Case CConst.TypeAdminSetting.ctlLocation
                    Return Define.Validater.DefDeviceInfoDetail_System.UserContact.Location

                Case CConst.TypeAdminSetting.ctlAdminName
                    Return Define.Validater.DefDevicePermanentSetting_Admin.Name
                Case CConst.TypeAdminSetting.ctlAdminPhone
                    Return Define.Validater.DefDevicePermanentSetting_Admin.InternalTelephone
                Case CConst.TypeAdminSetting.ctlAdminEmail
                    Return Define.Validater.DefDevicePermanentSetting_Admin.Address

            End Select

            Return Nothing

        End Function

#End Region

    End Class
End Namespace
