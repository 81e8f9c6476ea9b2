' Adapts an MfpBoxSetting user control to the same shared calls as the application setting class,
' covering three USB switches: ctlBoxScanToUsb, ctlUsbPrint and ctlUsbToBox. Every method maps the
' TypeAdminSetting value to one child with a parallel Select Case, so a new switch needs a case in
' each method and in GetDefineItem. InitControl sets up all three switches from one CParameterInfo
' before display values are read. GetDefaultData reads the original UsbList, and GUIToObject lets
' the user control write back. Types outside the three fall through to empty strings, Nothing or
' no action.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' ボックス設定　共通部品　使用処理　クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBoxSetting

#Region "Methods"

        ''' <summary>
        ''' Same cast rule as the application setting class: a control that is not an MfpBoxSetting
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpBoxSetting

            Return DirectCast(objControl, MfpBoxSetting)

        End Function

        ''' <summary>
        ''' コントロール　表示データ　取得
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            Dim wstrDispData As String = ""
            Dim objMfpBoxSetting As MfpBoxSetting = GetControlType(objControl)
            ' Each case reads the GetValue result of one switch; any other type returns the empty
            ' string.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    wstrDispData = objMfpBoxSetting.ctlBoxScanToUsb.GetValue
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    wstrDispData = objMfpBoxSetting.ctlUsbPrint.GetValue
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    wstrDispData = objMfpBoxSetting.ctlUsbToBox.GetValue
            End Select
            ' Clearing the local reference does not dispose the control.
            objMfpBoxSetting = Nothing

            Return (wstrDispData)

        End Function

        ''' <summary>
        ''' コントロール　表示値　取得
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            Dim wstrDispValue As String = ""
            Dim objMfpBoxSetting As MfpBoxSetting = GetControlType(objControl)
            ' Mirrors GetDisplayData case for case but reads GetText; any other type returns the
            ' empty string.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    wstrDispValue = objMfpBoxSetting.ctlBoxScanToUsb.GetText
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    wstrDispValue = objMfpBoxSetting.ctlUsbPrint.GetText
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    wstrDispValue = objMfpBoxSetting.ctlUsbToBox.GetText
            End Select
            objMfpBoxSetting = Nothing

            Return (wstrDispValue)

        End Function

        ''' <summary>
        ''' コントロール　取得
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control

            Dim wobjControl As Control
            Dim objMfpBoxSetting As MfpBoxSetting = GetControlType(objControl)
            ' Returns the live child control, or Nothing for an unknown type.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    wobjControl = objMfpBoxSetting.ctlBoxScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    wobjControl = objMfpBoxSetting.ctlUsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    wobjControl = objMfpBoxSetting.ctlUsbToBox
                Case Else
                    objMfpBoxSetting = Nothing
                    wobjControl = Nothing
            End Select

            Return (wobjControl)

        End Function

        ''' <summary>
        ''' コントロール　初期データ　取得
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting,
                                              ByVal enmType As CConst.TypeAdminSetting,
                                              ByVal objControl As Control) As String

            Dim wstrDefaultData As String = ""
            ' The UsbList comes from the original settings, so the default reflects the stored
            ' device state rather than the current edit; it is read before the type check, so it
            ' must exist for every call.
            Dim wobjUsbList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CUsbList = objOriginalDeviceAdminSetting.PermanentSetting.Box.UsbList
            Select Case enmType
                ' The value depends only on enmType and the original UsbList; each flag is turned
                ' into text with ToString, and an unknown type leaves the empty string.
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    wstrDefaultData = wobjUsbList.IsScanToUsb.ToString
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    wstrDefaultData = wobjUsbList.IsUsbPrint.ToString
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    wstrDefaultData = wobjUsbList.IsUsbToBox.ToString
            End Select
            wobjUsbList = Nothing

            Return (wstrDefaultData)
        End Function

        ''' <summary>
        ''' コントロール　表示　処理
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objMfpBoxSetting As MfpBoxSetting = GetControlType(objControl)
            ' Only makes the matching switch visible; the other two switches and any unknown type
            ' are left as they are.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    objMfpBoxSetting.ctlBoxScanToUsb.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    objMfpBoxSetting.ctlUsbPrint.Visible = True
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    objMfpBoxSetting.ctlUsbToBox.Visible = True
            End Select
            objMfpBoxSetting = Nothing

        End Sub

        ''' <summary>
        ''' コントロールデータ→オブジェクト
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The user control performs the write-back into objDeviceAdminSetting; this wrapper
            ' only casts.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' コントロールをコントロールに表示する情報で初期化する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo)

            ' All three switches get the same on and off messages, the parent's ToolTip1 and the
            ' same CParameterInfo, so one parameter object configures the whole panel.
            Dim objMfpBoxSetting As MfpBoxSetting = GetControlType(objControl)
            objMfpBoxSetting.ctlBoxScanToUsb.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting.ctlUsbPrint.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting.ctlUsbToBox.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpBoxSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpBoxSetting = Nothing

        End Sub

#End Region

#Region "GetDefineItem"
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

            ' Returns a switch's definition item from DefDevicePermanentSetting_Box.UsbList, with
            ' the same three cases as the methods above and Nothing for any other type, so callers
            ' must check for Nothing.
            Dim wobjDefUsbList As Define.Objects.DevicePermanentSetting.CUsbList = DefDevicePermanentSetting_Box.UsbList
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlBoxScanToUsb
                    Return wobjDefUsbList.ScanToUsb
                Case CConst.TypeAdminSetting.ctlUsbPrint
                    Return wobjDefUsbList.UsbPrint
                Case CConst.TypeAdminSetting.ctlUsbToBox
                    Return wobjDefUsbList.UsbToBox
                Case Else
                    wobjDefUsbList = Nothing
                    Return Nothing
            End Select

        End Function

#End Region

    End Class


End Namespace
