' Maps the scan service items of the admin settings onto the five child controls of an
' MfpScanServiceSetting panel: enable flag, scanner name, place name, scanner info and timeout.
' Each public method takes the panel as a plain Control together with a TypeAdminSetting value. It
' casts the panel through GetControlType, then switches on the value to read a child's value or
' text, return the child, show it or initialize it. GetDefaultData reads the same five items from
' the device's original settings object instead of the screen. GUIToObject passes the whole
' write-back to the panel, with no per-item switch.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
''' <summary>
''' Holds no fields and has only Shared members, so every call works on the panel passed in and
''' keeps nothing between calls.
''' </summary>
Public Class CScanServiceSetting

#Region "Функция выбора UserControl (Картинка)"

  ''' <summary>
  ''' Получение UCtl службы сканирования
  ''' </summary>
  ''' <param name="objControl">Экран или Панель</param>
  ''' <returns>Служба сканирования</returns>
  ''' <remarks></remarks>
  Private Shared Function GetControlType(ByVal objControl As Control) As AdminSetting.Network.MfpScanServiceSetting
    ' Under Option Strict the cast is explicit: a control of any other type throws
    ' InvalidCastException, and Nothing passes through as Nothing, so the caller then fails on its
    ' first member access.
    Return CType(objControl, AdminSetting.Network.MfpScanServiceSetting)
  End Function

#End Region
#Region "GetDisplayData"
  ''' <summary>
  ''' GetDisplayData
  ''' </summary>
  ''' <param name="objControl">Картинка</param>
  ''' <param name="enmType">Item</param>
  ''' <returns>Данные на Картинке</returns>
  ''' <remarks></remarks>
  Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
    ' Stays empty for any TypeAdminSetting value outside the five scan service items, so an
    ' unrelated item yields "" rather than an error.
    Dim strValue As String = ""

    Dim ctlSpecControl As AdminSetting.Network.MfpScanServiceSetting = GetControlType(objControl)

    ' Reads through GetValue, while GetDisplayValue reads the same children through GetText;
    ' callers pick between the two by choosing the method.
    Select Case enmType
      Case CConst.TypeAdminSetting.ctlScanServiceEnable
        strValue = ctlSpecControl.ctlScanServiceEnable.GetValue()
      Case CConst.TypeAdminSetting.ctlScanServiceScannerName
        strValue = ctlSpecControl.ctlScanServiceScannerName.GetValue()
      Case CConst.TypeAdminSetting.ctlScanServicePlaceName
        strValue = ctlSpecControl.ctlScanServicePlaceName.GetValue()
      Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
        strValue = ctlSpecControl.ctlScanServiceScannerInfo.GetValue()
      Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
        strValue = ctlSpecControl.ctlScanServiceTimeOut.GetValue()
    End Select

    ' Clears only the local reference; the panel and its children remain with the caller.
    ctlSpecControl = Nothing
    Return strValue

  End Function

#End Region
#Region "GetDisplayValue"

  ''' <summary>
  ''' GetDisplayValue
  ''' </summary>
  ''' <param name="objControl">Картинка</param>
  ''' <param name="enmType">Item</param>
  ''' <returns>Данные на Картинке</returns>
  ''' <remarks></remarks>
  Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
    ' Same empty-string fallback as GetDisplayData for items this panel does not hold.
    Dim strValue As String = ""

    Dim ctlSpecControl As AdminSetting.Network.MfpScanServiceSetting = GetControlType(objControl)

    ' Mirrors the switch in GetDisplayData, but calls GetText on each child instead of GetValue.
    Select Case enmType
      Case CConst.TypeAdminSetting.ctlScanServiceEnable
        strValue = ctlSpecControl.ctlScanServiceEnable.GetText()
      Case CConst.TypeAdminSetting.ctlScanServiceScannerName
        strValue = ctlSpecControl.ctlScanServiceScannerName.GetText()
      Case CConst.TypeAdminSetting.ctlScanServicePlaceName
        strValue = ctlSpecControl.ctlScanServicePlaceName.GetText()
      Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
        strValue = ctlSpecControl.ctlScanServiceScannerInfo.GetText()
      Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
        strValue = ctlSpecControl.ctlScanServiceTimeOut.GetText()
    End Select

    ctlSpecControl = Nothing
    Return strValue

  End Function
#End Region
#Region "GetControl"
  ''' <summary>
  ''' GetControl
  ''' </summary>
  ''' <param name="objControl">Картинка</param>
  ''' <param name="enmType">Item</param>
  ''' <returns>Control</returns>
  ''' <remarks></remarks>
  Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
    ' Returns the child control itself, so the caller can act on it directly rather than on a
    ' copied string.
    Dim objSpecControl As AdminSetting.Network.MfpScanServiceSetting = GetControlType(objControl)

    Select Case enmType
      Case CConst.TypeAdminSetting.ctlScanServiceEnable
        Return objSpecControl.ctlScanServiceEnable
      Case CConst.TypeAdminSetting.ctlScanServiceScannerName
        Return objSpecControl.ctlScanServiceScannerName
      Case CConst.TypeAdminSetting.ctlScanServicePlaceName
        Return objSpecControl.ctlScanServicePlaceName
      Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
        Return objSpecControl.ctlScanServiceScannerInfo
      Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
        Return objSpecControl.ctlScanServiceTimeOut
      ' Any other item returns Nothing, so callers must test the result before using it.
      Case Else
        objSpecControl = Nothing
        Return Nothing
    End Select

  End Function

#End Region

#Region "Функция выбора данных Default на Картинке"

  ''' <summary>
  ''' Функция выбора данных Default на Картинке
  ''' </summary>
  ''' <param name="objOriginalDeviceAdminSetting">objOriginalDeviceAdminSetting</param>
  ''' <param name="enmType">Item</param>
  ''' <param name="objControl">Картинка</param>
  ''' <returns>Данные на Картинке</returns>
  ''' <remarks></remarks>
  Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
    Dim strValue As String = ""

    ' Walks NetworkSetting, WebService and ScanService on the original settings, so a Nothing at
    ' any step throws NullReferenceException before the switch runs.
    Dim objScanService As DataObjectV34.Device.AdminSetting.Network.Parameter.CScanService = objOriginalDeviceAdminSetting.NetworkSetting.WebService.ScanService

    Select Case enmType
      Case CConst.TypeAdminSetting.ctlScanServiceEnable
        ' IsEnable needs CStr to become a string, so a true flag gives "True" and a false one
        ' "False".
        strValue = CStr(objScanService.IsEnable)
      Case CConst.TypeAdminSetting.ctlScanServiceScannerName
        strValue = objScanService.ScannerName
      Case CConst.TypeAdminSetting.ctlScanServicePlaceName
        strValue = objScanService.PlaceName
      Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
        strValue = objScanService.ScannerInfo
      Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
        ' Assigned with no conversion under Option Strict On, so TimeOut is already a String here,
        ' unlike IsEnable.
        strValue = objScanService.TimeOut
    End Select

    ' Drops only the local reference; the settings object is left unchanged.
    objScanService = Nothing
    Return strValue

  End Function

#End Region

#Region "Функция получения необходимых данных для Spread (Public)"

  ''' <summary>
  ''' Отображение данных TargetPanel
  ''' </summary>
  ''' <param name="objControl">Панель</param>
  ''' <param name="enmType">Тип колонки</param>
  ''' <remarks></remarks>
  Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
    ' Can only make a child visible, never hide it; items other than the five leave the panel as
    ' it is.
    Dim objSpecControl As AdminSetting.Network.MfpScanServiceSetting = GetControlType(objControl)

    With objSpecControl
      Select Case enmType
        Case CConst.TypeAdminSetting.ctlScanServiceEnable
          .ctlScanServiceEnable.Visible = True
        Case CConst.TypeAdminSetting.ctlScanServiceScannerName
          .ctlScanServiceScannerName.Visible = True
        Case CConst.TypeAdminSetting.ctlScanServicePlaceName
          .ctlScanServicePlaceName.Visible = True
        Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
          .ctlScanServiceScannerInfo.Visible = True
        Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
          .ctlScanServiceTimeOut.Visible = True
      End Select
    End With

    objSpecControl = Nothing

  End Sub

#End Region

#Region "GUIToObject"

  ''' <summary>
  ''' Casts once and hands the settings object ByRef to the panel's own GUIToObject, which writes
  ''' back every item at once.
  ''' </summary>
  Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
    GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
  End Sub

#End Region

#Region "InitControl"
  ''' <summary>
  ''' InitControl
  ''' </summary>
  ''' <param name="objControl">Картинка</param>
  ''' <param name="objParameterInfo">Parameterオブジェクト</param>
  ''' <remarks></remarks>
  Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
    ' Sets up all five children in one call, each getting the same parameter info and the panel's
    ' shared ToolTip1.
    Dim objSpecControl As AdminSetting.Network.MfpScanServiceSetting = GetControlType(objControl)

    ' The enable control is built from the parameter info's manage on and off messages instead of
    ' a definition item, unlike the four text inputs below.
    objSpecControl.ctlScanServiceEnable.InitControl(objParameterInfo.ManageOnMessage, _
                                                    objParameterInfo.ManageOffMessage, _
                                                    objSpecControl.ToolTip1, _
                                                    objParameterInfo, _
                                                    CConst.DoDispValueOnSpread.Yes)

    ' Each text input gets its definition item from GetDefineItem and is created as an editable
    ' Input control whose value is shown on the spread.
    objSpecControl.ctlScanServiceScannerName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerName), _
                                                     GUI.UserComponent.PsaInputText.ControlType.Input, _
                                                     objSpecControl.ToolTip1, _
                                                     objParameterInfo, _
                                                     CConst.IsReadOnly.No, _
                                                     CConst.DoDispValueOnSpread.Yes)

    objSpecControl.ctlScanServicePlaceName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServicePlaceName), _
                                                       GUI.UserComponent.PsaInputText.ControlType.Input, _
                                                       objSpecControl.ToolTip1, _
                                                       objParameterInfo, _
                                                       CConst.IsReadOnly.No, _
                                                       CConst.DoDispValueOnSpread.Yes)

    objSpecControl.ctlScanServiceScannerInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceScannerInfo), _
                                                         GUI.UserComponent.PsaInputText.ControlType.Input, _
                                                         objSpecControl.ToolTip1, _
                                                         objParameterInfo, _
                                                         CConst.IsReadOnly.No, _
                                                         CConst.DoDispValueOnSpread.Yes)

    ' The timeout is set up as a free text Input like the three name fields, with no control type
    ' of its own.
    objSpecControl.ctlScanServiceTimeOut.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlScanServiceTimeOut), _
                                                     GUI.UserComponent.PsaInputText.ControlType.Input, _
                                                     objSpecControl.ToolTip1, _
                                                     objParameterInfo, _
                                                     CConst.IsReadOnly.No, _
                                                     CConst.DoDispValueOnSpread.Yes)

    ' Drops the local reference once all five children are set up; the panel itself stays with the
    ' caller.
    objSpecControl = Nothing
  End Sub

#End Region

#Region "Define Target"

  ''' <summary>
  ''' Maps each scan service item to its definition object under Validater's
  ''' DefDeviceInfoDetail_WebService.ScanService. InitControl passes these to the text inputs; any
  ''' item outside the five returns Nothing.
  ''' </summary>
  Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
    Select Case enmType
      Case CConst.TypeAdminSetting.ctlScanServiceEnable
        Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.Enable
      Case CConst.TypeAdminSetting.ctlScanServiceScannerName
        Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.ScannerName
      Case CConst.TypeAdminSetting.ctlScanServicePlaceName
        Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.PlaceName
      Case CConst.TypeAdminSetting.ctlScanServiceScannerInfo
        Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.ScannerInfo
      Case CConst.TypeAdminSetting.ctlScanServiceTimeOut
        Return Define.Validater.DefDeviceInfoDetail_WebService.ScanService.TimeOut
      Case Else
        Return Nothing
    End Select
  End Function

#End Region

End Class
End Namespace
