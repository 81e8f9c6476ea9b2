' Shared helpers that let generic admin-setting code handle the box panel and its three USB
' switches: scan to USB, USB print and USB to box. Each public method except GetDefaultData casts
' the Control to MfpBoxSetting, and each type-driven method picks the child matching enmType. The
' same three-way mapping is therefore repeated across methods, and a new switch needs a case added
' to each. InitControl sets the switches up with the parameter's On and Off messages,
' GetDisplayData and GetDisplayValue read them back, and GUIToObject lets the panel write its
' values into the settings object. GetDefaultData reads the matching flags from the stored
' permanent USB list, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process

    '''======================================================================
    '''<clsName>
    ''' CBoxSetting
    '''</clsName>
    '''<summary>
    ''' BoxSetting共通処理クラス
    '''</summary>
    '''<remarks>
    '''BoxSettingの表示内容取得、GUI→オブジェクト変換、GUI初期表示処理
    '''等を行うクラス
    '''</remarks>
    '''<createDate>
    ''' 2015.04.08
    '''</createDate>
    '''<updateDate>
    ''' 
    '''</updateDate>
    '''======================================================================
    Public Class CBoxSetting

        ''' <summary>Control→MfpControlへの型変換</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>変換後Control</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpBoxSetting
            ' A control of another type throws InvalidCastException here, and Nothing passes
            ' through and fails at the caller's next member access. Every public method except
            ' GetDefaultData casts through this.
            Return DirectCast(objControl, MfpBoxSetting)
        End Function

        ''' <summary>表示データ取得</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>内部データ</returns>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' There is no Case Else, so a type outside the three USB switches returns this empty
            ' string.
            Dim strResult As String = ""

            Dim objMfpBoxSetting As MfpBoxSetting
            objMfpBoxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    ' GetValue is the stored form; GetDisplayValue below reads the same child with
                    ' GetText.
                    strResult = objMfpBoxSetting.ctlBoxScanToUsb.GetValue()
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strResult = objMfpBoxSetting.ctlUsbPrint.GetValue()
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strResult = objMfpBoxSetting.ctlUsbToBox.GetValue()
            End Select
            objMfpBoxSetting = Nothing

            Return strResult
        End Function

        ''' <summary>表示文字列取得</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <returns>テキスト</returns>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Mirrors GetDisplayData case by case but returns each child's GetText, the text shown
            ' to the user.
            Dim strResult As String = ""

            Dim objMfpBoxSetting As MfpBoxSetting
            objMfpBoxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    strResult = objMfpBoxSetting.ctlBoxScanToUsb.GetText()
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strResult = objMfpBoxSetting.ctlUsbPrint.GetText()
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strResult = objMfpBoxSetting.ctlUsbToBox.GetText()
            End Select
            objMfpBoxSetting = Nothing

            Return strResult
        End Function

        ''' <summary>コントロールを取得する</summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim targetControl As Control
            Dim objMfpControl As MfpBoxSetting
            objMfpControl = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    targetControl = objMfpControl.ctlBoxScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    targetControl = objMfpControl.ctlUsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    targetControl = objMfpControl.ctlUsbToBox
                ' Types outside the three switches return Nothing, so callers must check the
                ' result before use.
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
            Dim objPermanentList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CUsbList
            ' Reads the original permanent USB flags rather than anything on screen.
            objPermanentList = objOriginalDeviceAdminSetting.PermanentSetting.Box.UsbList

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    ' Each type maps to its same-named flag, for example ScanToUsb to IsScanToUsb.
                    ' The flag is returned through ToString, so a Boolean True becomes "True";
                    ' other types leave the result empty.
                    strResult = objPermanentList.IsScanToUsb.ToString
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    strResult = objPermanentList.IsUsbPrint.ToString
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    strResult = objPermanentList.IsUsbToBox.ToString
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
            Dim objMfpBoxSetting As MfpBoxSetting
            objMfpBoxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    ' Only ever sets Visible to True; no method in this class hides a switch
                    ' again.
                    objMfpBoxSetting.ctlBoxScanToUsb.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    objMfpBoxSetting.ctlUsbPrint.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    objMfpBoxSetting.ctlUsbToBox.Visible = True
            End Select
            objMfpBoxSetting = Nothing
        End Sub

        ''' <summary>GUI情報をオブジェクトに設定</summary>
        ''' <param name="objControl">コントロール</param>
        ''' <param name="objDeviceAdminSetting">データオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfpBoxSetting As MfpBoxSetting
            objMfpBoxSetting = GetControlType(objControl)
            ' The panel converts its switches itself; enmType plays no part, and the ByRef
            ' argument is passed straight on.
            objMfpBoxSetting.GUIToObject(objDeviceAdminSetting)
            objMfpBoxSetting = Nothing
        End Sub

        ''' <summary>コントロール初期化</summary>
        ''' <param name="objControl">対象コントロール</param>
        ''' <param name="objParameterInfo">パラメータ情報</param>
        Public Shared Sub InitControl(ByVal objControl As Control _
                                     , ByVal objParameterInfo As CParameterInfo)
            Dim objMfpBoxSetting As MfpBoxSetting
            objMfpBoxSetting = GetControlType(objControl)
            ' All three switches get the same On and Off messages, tooltip, parameter info and
            ' DoDispValueOnSpread.Yes. The three calls differ only in the child control they set
            ' up.
            objMfpBoxSetting.ctlBoxScanToUsb.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting.ctlUsbPrint.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting.ctlUsbToBox.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting = Nothing
        End Sub

        ' ''' <summary>
        ' ''' DefineItem取得
        ' ''' </summary>
        ' ''' <param name="enmType">定義項目タイプ</param>
        ' ''' <returns>定義項目情報</returns>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            ' Maps each switch type to its definition item in the shared
            ' DefDevicePermanentSetting_Box.UsbList, the counterpart of the flags read in
            ' GetDefaultData. Types outside the three switches return Nothing.
            Dim objUsbList As CUsbList
            objUsbList = DefDevicePermanentSetting_Box.UsbList
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    Return objUsbList.ScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    Return objUsbList.UsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    Return objUsbList.UsbToBox
                Case Else
                    'NOP
                    objUsbList = Nothing
                    ' Clearing the local before returning only drops this method's reference to
                    ' the shared definition list.
                    Return Nothing
            End Select
        End Function

    End Class

End Namespace
