' Adapts an MfpAppSetting user control, received as a plain Control, to a set of shared calls
' keyed by CConst.TypeAdminSetting, of which only ctlAppSetting is handled. Each public method
' first casts the control with GetControlType, then reads from or acts on its ctlAppSetting child.
' GetDefaultData instead reads the stored value from the original device settings, using the
' control's Tag as a list index. InitControl fills the child's item list from the device before
' the display getters are used, and GUIToObject hands the write-back to the user control itself.
' No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Validater

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process
    ''' <summary>
    ''' A4 System 時のコントロール　使用処理　クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAppSetting

#Region "Methods"

        ''' <summary>
        ''' DirectCast throws InvalidCastException when the control is not an MfpAppSetting, and a
        ''' Nothing control comes back as Nothing, so every caller below fails on its first member
        ''' access in that case.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpAppSetting

            Return DirectCast(objControl, MfpAppSetting)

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
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' Any type other than ctlAppSetting leaves the result as the empty string;
                    ' this reads the child's GetValue result, while GetDisplayValue below reads
                    ' GetText instead.
                    wstrDispData = objMfpAppSetting.ctlAppSetting.GetValue
            End Select
            ' Clearing the local only drops this reference; the control itself is not disposed and
            ' stays with its form.
            objMfpAppSetting = Nothing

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
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    wstrDispValue = objMfpAppSetting.ctlAppSetting.GetText
            End Select
            objMfpAppSetting = Nothing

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
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' The child control itself is returned, so callers act on the live control on
                    ' the form.
                    wobjControl = objMfpAppSetting.ctlAppSetting
                ' Unknown types return Nothing rather than throwing, so callers must check the
                ' result.
                Case Else
                    objMfpAppSetting = Nothing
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
            ' The list is read before the type check, so objOriginalDeviceAdminSetting and its
            ' nested settings must be non-null for every enmType.
            Dim wobjAppList As DataObjectV71.Device.AdminSetting.Permanent.CGroupAffiliationAppList = objOriginalDeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    Dim wintIndex As Integer = 0
                    Dim wstrOdBox As String = String.Empty
                    ' The Tag holds an index into the group-affiliation app list as text; with no
                    ' Tag the result stays the empty string.
                    If objControl.Tag IsNot Nothing Then
                        Integer.TryParse(objControl.Tag.ToString, wintIndex)
                        ' For example, a Tag of "3" gives the AppGroupIndex of entry 3 as text; a
                        ' Tag that is not an integer string makes CInt throw, and an index outside
                        ' the list fails on the lookup.
                        wstrDefaultData = wobjAppList(CInt(objControl.Tag.ToString)).AppGroupIndex
                    End If
            End Select
            wobjAppList = Nothing
            Return (wstrDefaultData)
        End Function

        ''' <summary>
        ''' コントロール　表示　処理
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlAppSetting
                    ' Only shows the child; nothing here hides it, so hiding is left to the caller
                    ' or the control's initial state.
                    objMfpAppSetting.ctlAppSetting.Visible = True
            End Select
            objMfpAppSetting = Nothing

        End Sub

        ''' <summary>
        ''' コントロールデータ→オブジェクト
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As CDeviceAdminSetting)

            ' The user control does the whole write-back into objDeviceAdminSetting; this wrapper
            ' only casts.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' コントロールをコントロールに表示する情報で初期化する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As CDevice)

            ' The selectable items come from the device's current OpenAPI app group list, not from
            ' the original settings used by GetDefaultData.
            Dim wobjList As ArrayList = Utility.CAdmin.GetAppGroupItemList(True, objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)
            Dim objMfpAppSetting As MfpAppSetting = GetControlType(objControl)
            ' No on/off messages are passed here, unlike the switches in the box settings, and the
            ' parent's ToolTip1 is shared with the child.
            objMfpAppSetting.ctlAppSetting.InitControl(Nothing, wobjList, objMfpAppSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpAppSetting = Nothing

        End Sub

        ''' <summary>
        ''' 音声ガイダンス表示可否
        ''' </summary>
        ''' <param name="objDevice">選択機器情報</param>
        ''' <returns>
        ''' 表示＝True,非表示＝False
        ''' </returns>
        ''' <remarks></remarks>
        Private Shared Function IsVoice(ByVal objDevice As CDevice) As Boolean
            ' Both conditions must hold: the device reports the voice-guidance function bit and
            ' its detail info marks voice data; And evaluates both sides.
            If objDevice.AdminDeviceInfo.EnableFunctionInfo2.FunctionBitStatus.IsVoiceGuidance And objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsVoiceData Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' OpenAPIアプリケーション登録有無
        ''' </summary>
        Private Shared Function IsOpenapiAppli(ByVal objDevice As CDevice) As Boolean
            Dim wobjOpenapiEntries As CollectionBase =
                objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList
            ' Any registered OpenAPI application entry makes this True; an empty list gives False.
            If wobjOpenapiEntries.Count > 0 Then
                Return True
            End If

            Return False
        End Function

#End Region

    End Class


End Namespace
