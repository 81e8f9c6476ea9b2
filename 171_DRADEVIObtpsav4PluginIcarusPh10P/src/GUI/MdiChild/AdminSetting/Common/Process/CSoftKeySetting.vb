' Maps a CConst.TypeAdminSetting value to one of six soft-key sub-controls (ctlSoftKey1 to
' ctlSoftKey6) on an MfpSoftKeySetting panel. Through that mapping it reads a key's value or text,
' returns the sub-control itself, makes it visible, or reads the key's default from a device
' setting. Every method that receives the panel casts it with GetControlType, so callers must pass
' an MfpSoftKeySetting. InitControl fills all six keys with the same item list, built from device
' capability flags computed by the private Is helpers. GetDefaultData reads the original device
' setting rather than the panel, and GUIToObject hands the write-back to the panel itself.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace GUI.MdiChild.AdminSetting.Common.Process
Public Class CSoftKeySetting
#Region "Get Control Type"
    ''' <summary>
    ''' CType casts the control to the panel type: a control of another type throws
    ''' InvalidCastException, and Nothing comes back as Nothing, so the first member access in the
    ''' caller then throws NullReferenceException.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpSoftKeySetting
        Return CType(objControl, MfpSoftKeySetting)
    End Function
#End Region

#Region "Function 70"

    '-------------------------------------------------------------------------
    ' 機能      : 値の取得を行う
    ' 返り値    : 取得した値(String型)
    ' 機能説明  : 値を取得する
    ' 備考      : 
    ' 作成      : 2009/12/01
    '-------------------------------------------------------------------------
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

        Dim strValue As String

        ' Stays the result for any enmType outside the six soft-key members, so an unrelated
        ' setting type returns an empty string rather than failing.
        strValue = ""

        Dim objTmp As MfpSoftKeySetting : objTmp = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlSoftKey1
                ' Uses GetValue on the sub-control, while GetDisplayValue below calls GetText on
                ' the same sub-control; the two methods differ only in that accessor.
                strValue = objTmp.ctlSoftKey1.GetValue()

            Case CConst.TypeAdminSetting.ctlSoftKey2
                strValue = objTmp.ctlSoftKey2.GetValue()

            Case CConst.TypeAdminSetting.ctlSoftKey3
                strValue = objTmp.ctlSoftKey3.GetValue()

            Case CConst.TypeAdminSetting.ctlSoftKey4
                strValue = objTmp.ctlSoftKey4.GetValue()

            Case CConst.TypeAdminSetting.ctlSoftKey5
                strValue = objTmp.ctlSoftKey5.GetValue()

            Case CConst.TypeAdminSetting.ctlSoftKey6
                strValue = objTmp.ctlSoftKey6.GetValue()

        End Select
        ' Clears only the local reference; the panel and its sub-controls are unaffected.
        objTmp = Nothing

        Return strValue

    End Function

#End Region

#Region "Function 75"

    '-------------------------------------------------------------------------
    ' 機能      : 値の取得を行う
    ' 返り値    : 取得した値(String型)
    ' 機能説明  : 値を取得する
    ' 備考      : 
    ' 作成      : 2009/12/03
    '-------------------------------------------------------------------------
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

        Dim strValue As String

        strValue = ""

        Dim objTmp As MfpSoftKeySetting : objTmp = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlSoftKey1
                ' Same mapping as GetDisplayData, but reads GetText instead of GetValue.
                strValue = objTmp.ctlSoftKey1.GetText()

            Case CConst.TypeAdminSetting.ctlSoftKey2
                strValue = objTmp.ctlSoftKey2.GetText()

            Case CConst.TypeAdminSetting.ctlSoftKey3
                strValue = objTmp.ctlSoftKey3.GetText()

            Case CConst.TypeAdminSetting.ctlSoftKey4
                strValue = objTmp.ctlSoftKey4.GetText()

            Case CConst.TypeAdminSetting.ctlSoftKey5
                strValue = objTmp.ctlSoftKey5.GetText()

            Case CConst.TypeAdminSetting.ctlSoftKey6
                strValue = objTmp.ctlSoftKey6.GetText()

        End Select
        objTmp = Nothing

        Return strValue

    End Function

#End Region

#Region "Function 80"

    '-------------------------------------------------------------------------
    ' 機能      : 処理を行う
    ' 返り値    : 
    ' 機能説明  : 処理を行う
    ' 備考      : 
    ' 作成      : 2009/12/01
    '-------------------------------------------------------------------------
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

        Dim objTmp As MfpSoftKeySetting : objTmp = GetControlType(objControl)

        ' Each matched case returns straight away, so the clearing and the final Return Nothing
        ' below run only when enmType is not one of the six soft-key members.
        Select Case enmType

            Case CConst.TypeAdminSetting.ctlSoftKey1
                Return objTmp.ctlSoftKey1

            Case CConst.TypeAdminSetting.ctlSoftKey2
                Return objTmp.ctlSoftKey2

            Case CConst.TypeAdminSetting.ctlSoftKey3
                Return objTmp.ctlSoftKey3

            Case CConst.TypeAdminSetting.ctlSoftKey4
                Return objTmp.ctlSoftKey4

            Case CConst.TypeAdminSetting.ctlSoftKey5
                Return objTmp.ctlSoftKey5

            Case CConst.TypeAdminSetting.ctlSoftKey6
                Return objTmp.ctlSoftKey6

        End Select
        objTmp = Nothing

        ' Callers get Nothing for an unmatched enmType and must check for it before using the
        ' control.
        Return Nothing

    End Function

#End Region

#Region "Function 100"

    '-------------------------------------------------------------------------
    ' 機能      : デフォルトデータを返す
    ' 返り値    : 
    ' 機能説明  : 処理を行う
    ' 備考      : 
    ' 作成      : 2011/04/04 新規作成
    '-------------------------------------------------------------------------
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
    ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strValue As String = ""
        ' Reads the device's original setting, not the panel, so the result reflects the stored
        ' defaults whatever the user has changed on screen.
        Dim objSoftKeySetting As Global.DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = objOriginalDeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSoftKey1
                ' Soft key N maps to SoftkeyList index N minus one, so ctlSoftKey1 reads index 0
                ' and ctlSoftKey6 reads index 5; the list needs at least six entries or the
                ' indexing throws. The Key's string form is the default unless it is the
                ' application entry handled just below.
                strValue = objSoftKeySetting.SoftkeyList(0).Key.ToString
                ' String.Equals is case-sensitive and ordinal. For example, if
                ' SoftkeyList(2).Key's string form is "OpenapiAppliAndIws", the default for
                ' ctlSoftKey3 is that entry's ApplicationId instead of the key text.
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(0).ApplicationId
                End If

            Case CConst.TypeAdminSetting.ctlSoftKey2
                strValue = objSoftKeySetting.SoftkeyList(1).Key.ToString
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(1).ApplicationId
                End If

            Case CConst.TypeAdminSetting.ctlSoftKey3
                strValue = objSoftKeySetting.SoftkeyList(2).Key.ToString
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(2).ApplicationId
                End If

            Case CConst.TypeAdminSetting.ctlSoftKey4
                strValue = objSoftKeySetting.SoftkeyList(3).Key.ToString
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(3).ApplicationId
                End If

            Case CConst.TypeAdminSetting.ctlSoftKey5
                strValue = objSoftKeySetting.SoftkeyList(4).Key.ToString
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(4).ApplicationId
                End If

            Case CConst.TypeAdminSetting.ctlSoftKey6
                strValue = objSoftKeySetting.SoftkeyList(5).Key.ToString
                If strValue.Equals("OpenapiAppliAndIws") Then
                    Return objSoftKeySetting.SoftkeyList(5).ApplicationId
                End If
        End Select

        ' The early ApplicationId returns skip this line; an unmatched enmType reaches it with
        ' strValue still empty.
        objSoftKeySetting = Nothing

        Return strValue

    End Function

#End Region

#Region "Function 40"

    '-------------------------------------------------------------------------
    ' 機能      : 指定フォルダを表示する
    ' 返り値    : なし
    ' 機能説明  : 
    ' 備考      : 
    ' 作成      : 2009/12/02
    '-------------------------------------------------------------------------
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

        Dim objTmp As MfpSoftKeySetting : objTmp = GetControlType(objControl)

        ' Only ever sets Visible to True and never hides a key; the other five keys keep their
        ' current visibility, and an unmatched enmType changes nothing.
        Select Case enmType

            Case CConst.TypeAdminSetting.ctlSoftKey1
                objTmp.ctlSoftKey1.Visible = True

            Case CConst.TypeAdminSetting.ctlSoftKey2
                objTmp.ctlSoftKey2.Visible = True

            Case CConst.TypeAdminSetting.ctlSoftKey3
                objTmp.ctlSoftKey3.Visible = True

            Case CConst.TypeAdminSetting.ctlSoftKey4
                objTmp.ctlSoftKey4.Visible = True

            Case CConst.TypeAdminSetting.ctlSoftKey5
                objTmp.ctlSoftKey5.Visible = True

            Case CConst.TypeAdminSetting.ctlSoftKey6
                objTmp.ctlSoftKey6.Visible = True

        End Select
        objTmp = Nothing

    End Sub

#End Region

#Region "GUIToObject"
    ''' <summary>
    ''' The setting is passed ByRef, so if the panel's GUIToObject assigns a new object to the
    ''' parameter, the caller's variable points to it afterwards.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        Dim objTmp As MfpSoftKeySetting = GetControlType(objControl)
        objTmp.GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region
#Region "Control Initialize"
    ''' <summary>
    ''' Control Initialize
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="objParameterInfo"></param>
    ''' <param name="objDevice"></param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
        ' The three capability flags are computed once and shared by all six InitControl calls
        ' below, so every key is offered the same choices.
        Dim blnIsVoice As Boolean = IsVoice(objDevice)
        Dim BooIsOpenapiAppli As Boolean = IsOpenapiAppli(objDevice)
        Dim booIsSlid As Boolean = IsSlid(objDevice)
        ' A panel of the wrong type fails here, before any of the six keys is initialized.
        Dim objTmp As MfpSoftKeySetting = GetControlType(objControl)
        'webBrowser
        objTmp.ctlSoftKey1.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' Arguments identical to the first key; only the target sub-control differs, and the same
        ' ToolTip1 and parameter info are shared.
        objTmp.ctlSoftKey2.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objTmp.ctlSoftKey3.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objTmp.ctlSoftKey4.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        objTmp.ctlSoftKey5.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' The last of the six keys; adding or removing a soft key means changing this sequence
        ' together with every Select Case above.
        objTmp.ctlSoftKey6.InitControl(Nothing, CAdmin.GetSoftKeyItemList(objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsWebBrowser, blnIsVoice, BooIsOpenapiAppli, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).AppListName, _
                                                            booIsSlid, objDevice), _
                                                              objTmp.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
        ' Clears the local reference only; the initialized sub-controls stay on the panel.
        objTmp = Nothing
    End Sub


    Private Shared Function IsVoice(ByVal objDevice As CDevice) As Boolean
        ' And, unlike AndAlso, evaluates both operands; the result is True only when the voice
        ' guidance function bit and the extension function's voice data flag are both True, for
        ' example True and False gives False.
        If (objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData) = True Then
            Return True
        End If
        Return False
    End Function

    Private Shared Function IsOpenapiAppli(ByVal objDevice As CDevice) As Boolean

        ' True once the entry list holds at least one item and False when it is empty. This is a
        ' different collection from OpenapiAppSetting.OpenapiAppList used in InitControl, so a
        ' positive count here does not guarantee that list's index 0.
        If objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList.Count > 0 Then
            Return True
        End If

        Return False
    End Function

    Private Shared Function IsSlid(ByVal objDevice As CDevice) As Boolean
        ' Passes the device's slide-panel support flag straight through as the result.
        If (objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSlidePanel = True) Then
            Return True
        End If
        Return False
    End Function

#End Region

End Class
End Namespace
