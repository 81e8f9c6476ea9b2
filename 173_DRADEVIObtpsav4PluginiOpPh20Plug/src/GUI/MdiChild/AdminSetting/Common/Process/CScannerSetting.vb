' Reads, shows, sets up and saves five scan settings held on a MfpScannerSetting panel: TWAIN
' panel lock time, mono, JPEG and compact PDF compression, and scan to USB. Each public method
' takes the panel as a plain Control and casts it with GetControlType. It then uses a Select Case
' on a CConst.TypeAdminSetting value to pick one child control, the matching stored value or the
' matching define item, so the same five cases recur in every method. InitControl sets up each
' child with its define item from GetDefineItem, a choice list or on/off messages, and the panel's
' shared ToolTip1. GetDefaultData reads the device's stored value, GetDisplayData and
' GetDisplayValue read the panel's value and text, and GUIToObject writes the panel back into a
' CDeviceAdminSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
''' <summary>
''' スキャン機能のデータの操作を行います。
''' </summary>
Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CScannerSetting

#Region "Function"
        ''' <summary>
        ''' パネルタイプを取得します。
        ''' </summary>
        ''' <param name="objControl">オブジェクト</param>
        ''' <returns>パネルタイプ</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As UserControl.MfpScannerSetting
            ' DirectCast does no conversion, so a control of any other type throws
            ' InvalidCastException here. A Nothing argument passes straight through, and the first
            ' member access in the caller then fails instead.
            Return DirectCast(objControl, UserControl.MfpScannerSetting)
        End Function
#End Region

#Region "表示用データ取得関連"

        ''' <summary>
        ''' パネル下層にセットしているWSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Stays empty for any enum value outside the five scan cases, so callers get "" rather
            ' than an error.
            Dim strRtn As String = ""
            Dim mfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    ' GetValue gives the value held beneath the panel; GetDisplayValue uses
                    ' GetText on the same child for the text the panel shows.
                    strRtn = mfpControl.ctlTwainLockTime.GetValue
                Case CConst.TypeAdminSetting.ctlCompressMono
                    strRtn = mfpControl.ctlCompressMono.GetValue
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    strRtn = mfpControl.ctlCompressJPEG.GetValue
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    strRtn = mfpControl.ctlCompressCompactPDF.GetValue
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    strRtn = mfpControl.ctlScanToUSB.GetValue
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' パネル表示用WSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Same case mapping as GetDisplayData, but each case reads GetText; an unknown enum
            ' value again gives "".
            Dim strRtn As String = ""
            Dim mfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    strRtn = mfpControl.ctlTwainLockTime.GetText
                Case CConst.TypeAdminSetting.ctlCompressMono
                    strRtn = mfpControl.ctlCompressMono.GetText
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    strRtn = mfpControl.ctlCompressJPEG.GetText
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    strRtn = mfpControl.ctlCompressCompactPDF.GetText
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    strRtn = mfpControl.ctlScanToUSB.GetText
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルコントロールを返します。
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)

            ' Returns the child control itself so callers can work on it directly; any other enum
            ' value falls to Case Else and returns Nothing, which callers have to allow for.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    Return objMfpControl.ctlTwainLockTime
                Case CConst.TypeAdminSetting.ctlCompressMono
                    Return objMfpControl.ctlCompressMono
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    Return objMfpControl.ctlCompressJPEG
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    Return objMfpControl.ctlCompressCompactPDF
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    Return objMfpControl.ctlScanToUSB
                Case Else
                    objMfpControl = Nothing
                    Return Nothing
            End Select
        End Function
#End Region

#Region "初期表示セット"

        ''' <summary>
        ''' 対象項目の初期値を取得します。
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strRtn As String = ""
            ' Reads from the original settings passed in, not from the panel, so the result is the
            ' device data regardless of what has been typed on screen.
            Dim objAddressList As DataObjectV34.Device.AdminSetting.Permanent.CScan = objOriginalDeviceAdminSetting.PermanentSetting.Scan

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    ' The lock time sits under ScanFunction.RealTwainDefault, one level deeper
                    ' than the compression values, and its define item in GetDefineItem sits at
                    ' the matching FunctionInfo.RealTwainDefault path.
                    strRtn = objAddressList.ScanFunction.RealTwainDefault.PanelLockTimeOut
                Case CConst.TypeAdminSetting.ctlCompressMono
                    strRtn = objAddressList.CompressMono
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    strRtn = objAddressList.CompressJpeg
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    strRtn = objAddressList.CompactPdfQuality
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    ' CStr turns the enable flag into text so this case returns a String like the
                    ' others.
                    strRtn = CStr(objAddressList.ScanToUsb.IsEnable)
            End Select
            objAddressList = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルを表示します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)

            ' Only makes the chosen child visible and never hides the others, so repeated calls
            ' leave several children shown, and an unknown enum value changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    objMfpControl.ctlTwainLockTime.Visible = True
                Case CConst.TypeAdminSetting.ctlCompressMono
                    objMfpControl.ctlCompressMono.Visible = True
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    objMfpControl.ctlCompressJPEG.Visible = True
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    objMfpControl.ctlCompressCompactPDF.Visible = True
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    objMfpControl.ctlScanToUSB.Visible = True
            End Select
            objMfpControl = Nothing
        End Sub
#End Region

#Region "WSデータセット"

        ''' <summary>
        ''' 入力された情報をプロパティにセットします。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objDeviceAdminSetting">画面のプロパティを更新するオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objMfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)
            ' The panel's own GUIToObject does the copying; objDeviceAdminSetting is passed on
            ' ByRef, so anything that method assigns to it reaches the caller.
            objMfpControl.GUIToObject(objDeviceAdminSetting)
        End Sub
#End Region

#Region "初期化"
        ''' <summary>
        ''' コントロールを初期化します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objParameterInfo">パラメータ情報オブジェクト</param>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            Dim objMfpControl As UserControl.MfpScannerSetting = GetControlType(objControl)

            ' The lock time is a numeric text input left editable (IsReadOnly.No); its rules come
            ' from the define item GetDefineItem returns for this case.
            objMfpControl.ctlTwainLockTime.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlTwainLockTime), UserComponent.PsaInputText.ControlType.Numeric, objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            ' Each of the three compression controls gets its define item plus a fixed choice list
            ' from Utility.CAdmin; all children share the panel's ToolTip1.
            objMfpControl.ctlCompressMono.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCompressMono), Utility.CAdmin.GetCompressMonoItemList(), objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpControl.ctlCompressJPEG.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCompressJPEG), Utility.CAdmin.GetCompressJpegItemList(), objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpControl.ctlCompressCompactPDF.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCompressCompactPDF), Utility.CAdmin.GetCompressCompactPDFItemList(), objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            ' Scan to USB is built from the on and off messages in objParameterInfo instead of a
            ' define item, even though GetDefineItem does map this case.
            objMfpControl.ctlScanToUSB.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpControl = Nothing
        End Sub
#End Region

#Region "初期表示時"
        ''' <summary>
        ''' 規約項目定義要素取得
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            ' Each case returns a define item from the scan section of Define.Validater, on the
            ' same path as the data GetDefaultData reads; any other enum value falls through to
            ' Nothing.
            Dim objAddress As Define.Objects.DevicePermanentSetting.CScan = Define.Validater.DefDevicePermanentSetting_Scan

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlTwainLockTime
                    Return objAddress.FunctionInfo.RealTwainDefault.PanelLockTimeOut
                Case CConst.TypeAdminSetting.ctlCompressMono
                    Return objAddress.CompressMono
                Case CConst.TypeAdminSetting.ctlCompressJPEG
                    Return objAddress.CompressJpeg
                Case CConst.TypeAdminSetting.ctlCompressCompactPDF
                    Return objAddress.CompactPdfQuality
                Case CConst.TypeAdminSetting.ctlScanToUSB
                    Return objAddress.ScanToUsb.Enable
            End Select
            objAddress = Nothing
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
