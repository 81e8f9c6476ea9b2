' Connects the admin-setting screen to the scanner panel MfpScannerSetting for five settings:
' TWAIN panel lock time, mono, JPEG and compact-PDF compression, and scan to USB. Each public
' shared method receives the panel as a plain Control, casts it with GetControlType, and switches
' on a CConst.TypeAdminSetting value to reach the one child control for that setting. InitControl
' sets up every child from its definition item in GetDefineItem. The display, control and
' visibility lookups then read those children, GetDefaultData reads the matching stored device
' value, and GUIToObject leaves writing back to the panel itself.
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.System
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.MdiChild.AdminSetting.Common
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DradeVio.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process
Public Class CScannerSetting

#Region " DataMember "

#End Region

#Region " Common Method "

    ''' <summary>
    ''' DirectCast does no conversion, so a control of any other type raises InvalidCastException
    ''' here and every public caller fails at this point. A Nothing control passes the cast but
    ''' fails at the first member access.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpScannerSetting
        Return DirectCast(objControl, MfpScannerSetting)
    End Function

    ''' <summary>
    ''' Returns the chosen child's GetValue result, or the empty string set below for any setting
    ''' outside the five cases. GetDisplayValue repeats the same five cases with GetText, so a new
    ''' setting must be added to both.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

        GetDisplayData = ""
        Dim objPanel As MfpScannerSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                GetDisplayData = objPanel.ctlTwainLockTime.GetValue
            Case CConst.TypeAdminSetting.ctlCompressMono
                GetDisplayData = objPanel.ctlCompressMono.GetValue
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                GetDisplayData = objPanel.ctlCompressJPEG.GetValue
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                GetDisplayData = objPanel.ctlCompressCompactPDF.GetValue
            Case CConst.TypeAdminSetting.ctlScanToUSB
                GetDisplayData = objPanel.ctlScanToUSB.GetValue
        End Select

        objPanel = Nothing
    End Function

    ''' <summary>
    ''' Same five-way switch as GetDisplayData, but it reads each child's GetText instead of
    ''' GetValue. It returns the empty string for any other setting.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

        GetDisplayValue = ""
        Dim objPanel As MfpScannerSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                GetDisplayValue = objPanel.ctlTwainLockTime.GetText
            Case CConst.TypeAdminSetting.ctlCompressMono
                GetDisplayValue = objPanel.ctlCompressMono.GetText
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                GetDisplayValue = objPanel.ctlCompressJPEG.GetText
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                GetDisplayValue = objPanel.ctlCompressCompactPDF.GetText
            Case CConst.TypeAdminSetting.ctlScanToUSB
                GetDisplayValue = objPanel.ctlScanToUSB.GetText
        End Select

        objPanel = Nothing
    End Function

    ''' <summary>
    ''' Returns the child control itself so the caller can work on it directly. A setting outside
    ''' the five cases reaches the end and returns the Nothing assigned below.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

        GetControl = Nothing
        Dim objPanel As MfpScannerSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                Return objPanel.ctlTwainLockTime
            Case CConst.TypeAdminSetting.ctlCompressMono
                Return objPanel.ctlCompressMono
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                Return objPanel.ctlCompressJPEG
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                Return objPanel.ctlCompressCompactPDF
            Case CConst.TypeAdminSetting.ctlScanToUSB
                Return objPanel.ctlScanToUSB
        End Select

        ' Reached only for an unhandled setting, since each Case returns before this point.
        objPanel = Nothing
    End Function

    ''' <summary>
    ''' Reads the setting from objOriginalDeviceAdminSetting.PermanentSetting.Scan rather than from
    ''' the panel. The lock time comes from ScanFunction.RealTwainDefault and scan to USB from
    ''' ScanToUsb.IsEnable. An unhandled setting gives the empty string.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String

        GetDefaultData = ""

        Dim objSetting As DataObjectV345.Device.AdminSetting.Permanent.CScan = objOriginalDeviceAdminSetting.PermanentSetting.Scan

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                GetDefaultData = objSetting.ScanFunction.RealTwainDefault.PanelLockTimeOut
            Case CConst.TypeAdminSetting.ctlCompressMono
                GetDefaultData = objSetting.CompressMono
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                GetDefaultData = objSetting.CompressJpeg
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                GetDefaultData = objSetting.CompactPdfQuality
            Case CConst.TypeAdminSetting.ctlScanToUSB
                GetDefaultData = objSetting.ScanToUsb.IsEnable
        End Select

        objSetting = Nothing

    End Function

    ''' <summary>
    ''' Only turns the chosen child on and hides nothing, so children made visible by earlier calls
    ''' stay visible.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
        Dim objPanel As MfpScannerSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                objPanel.ctlTwainLockTime.Visible = True
            Case CConst.TypeAdminSetting.ctlCompressMono
                objPanel.ctlCompressMono.Visible = True
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                objPanel.ctlCompressJPEG.Visible = True
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                objPanel.ctlCompressCompactPDF.Visible = True
            Case CConst.TypeAdminSetting.ctlScanToUSB
                objPanel.ctlScanToUSB.Visible = True
        End Select

        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' The panel's own GUIToObject does all the writing of panel values into the settings object.
    ''' Because objDeviceAdminSetting is ByRef, the panel may replace the caller's object as well as
    ''' fill it.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objPanel As MfpScannerSetting = GetControlType(objControl)
        objPanel.GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' Sets up all five children in one call, each with the panel's shared ToolTip1, the same
    ''' objParameterInfo and DoDispValueOnSpread.Yes. The lock time is an editable numeric text
    ''' input, and the three compression settings get their choice lists from Utility.CAdmin. Scan
    ''' to USB takes its on and off captions from objParameterInfo instead of a definition item.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, _
                                  ByVal objParameterInfo As CParameterInfo)

        Dim objPanel As MfpScannerSetting = GetControlType(objControl)

        objPanel.ctlTwainLockTime.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlTwainLockTime), _
            PsaInputText.ControlType.Number, _
            objPanel.ToolTip1, _
            objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

        objPanel.ctlCompressMono.InitControl( _
          GetDefineItem(CConst.TypeAdminSetting.ctlCompressMono), _
          Utility.CAdmin.GetCompressMonoItemList, _
          objPanel.ToolTip1, _
          objParameterInfo, _
          CConst.DoDispValueOnSpread.Yes)

        objPanel.ctlCompressJPEG.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlCompressJPEG), _
            Utility.CAdmin.GetCompressJpegItemList, _
            objPanel.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)

        objPanel.ctlCompressCompactPDF.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlCompressCompactPDF), _
            Utility.CAdmin.GetCompressCompactPDFItemList, _
            objPanel.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)

        objPanel.ctlScanToUSB.InitControl( _
          objParameterInfo.ManageOnMessage, _
          objParameterInfo.ManageOffMessage, _
          objPanel.ToolTip1, _
          objParameterInfo, _
          CConst.DoDispValueOnSpread.Yes)

        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' Looks up the definition item for a setting in Validater.DefDevicePermanentSetting_Scan, the
    ''' counterpart of the stored values GetDefaultData reads. The paths differ: FunctionInfo here
    ''' against ScanFunction there, and Enable here against IsEnable there. Any other setting
    ''' returns Nothing.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Defines.Parameter.CDefineItem

        Dim objSetting As DevicePermanentSetting.CScan = Validater.DefDevicePermanentSetting_Scan

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlTwainLockTime
                Return objSetting.FunctionInfo.RealTwainDefault.PanelLockTimeOut
            Case CConst.TypeAdminSetting.ctlCompressMono
                Return objSetting.CompressMono
            Case CConst.TypeAdminSetting.ctlCompressJPEG
                Return objSetting.CompressJpeg
            Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                Return objSetting.CompactPdfQuality
            Case CConst.TypeAdminSetting.ctlScanToUSB
                Return objSetting.ScanToUsb.Enable
        End Select
        ' Reached only when no Case matched, since each Case returns.
        objSetting = Nothing
        Return Nothing
    End Function

#End Region

End Class
End Namespace
