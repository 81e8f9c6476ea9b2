' Static helpers for an MfpSingleSignOnSetting panel that holds a single editor, the single
' sign-on lifetime. They follow the same pattern as the other network setting helpers: cast the
' Control, then branch on the CConst.TypeAdminSetting value. Any other kind gives an empty string,
' no change, or Nothing. GetDefaultData takes the lifetime from the device's security-context
' list, using the entry whose ServiceID is "Printer".
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    Public Class CSingleSignOnSetting
        ''' <summary>
        ''' DirectCast throws InvalidCastException for a control of any other type. A Nothing
        ''' control makes the callers fail on member access instead.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpSingleSignOnSetting
            Return DirectCast(objControl, MfpSingleSignOnSetting)
        End Function

        ''' <summary>
        ''' Only the lifetime kind is handled. Every other kind returns the empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strData As String = ""
            Dim objCtrlType As MfpSingleSignOnSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    strData = objCtrlType.ctlSingleSignOnLifeTime.GetValue()
            End Select
            objCtrlType = Nothing
            Return strData
        End Function
        ''' <summary>
        ''' Returns the editor's GetText result instead of GetValue. Unmatched kinds give an empty
        ''' string.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                                       ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strValue As String = ""
            Dim objCtrlType As MfpSingleSignOnSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    strValue = objCtrlType.ctlSingleSignOnLifeTime.GetText()
            End Select
            objCtrlType = Nothing
            Return strValue
        End Function
        ''' <summary>
        ''' Returns Nothing for every kind except the lifetime, so callers must check the result
        ''' before using it.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                        ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objCtrlType As MfpSingleSignOnSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    Return objCtrlType.ctlSingleSignOnLifeTime
                Case Else
                    objCtrlType = Nothing
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' NetworkSetting.SingleSignOnService and its SecurityContextList must be non-null, or this
        ''' throws before the loop starts.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strRtn As String = ""
            Dim objSingleSignOnService As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSingleSignOnService = objOriginalDeviceAdminSetting.NetworkSetting.SingleSignOnService
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    ' The loop does not stop at a match. If several contexts have ServiceID
                    ' "Printer", the last one's LifeTime wins, and with no match the result stays
                    ' "". The Select Case comparison follows the project's Option Compare setting,
                    ' which is case-sensitive under the default Binary mode.
                    For Each objSecurityContext As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CSecurityContext In objSingleSignOnService.SecurityContextList
                        Select Case objSecurityContext.ServiceID
                            Case "Printer"
                                strRtn = objSecurityContext.LifeTime
                        End Select
                    Next objSecurityContext
            End Select
            objSingleSignOnService = Nothing
            Return strRtn
        End Function
        ''' <summary>
        ''' Only ever makes the lifetime editor visible and never hides it.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtrlType As MfpSingleSignOnSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    objCtrlType.ctlSingleSignOnLifeTime.Visible = True
            End Select
            objCtrlType = Nothing
        End Sub
        ''' <summary>
        ''' The panel's own GUIToObject writes the editor contents into the ByRef setting object.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            Dim objCtrlType As MfpSingleSignOnSetting = GetControlType(objControl)
            ' The choices come from CAdmin.GetSingleSignOnLifeTimeItemList. GetDefineItem returns
            ' Nothing for this kind, so the editor always receives a Nothing definition item here.
            objCtrlType.ctlSingleSignOnLifeTime.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSingleSignOnLifeTime), CAdmin.GetSingleSignOnLifeTimeItemList, objCtrlType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objCtrlType = Nothing
        End Sub
        ''' <summary>
        ''' Both branches return Nothing, so every kind, including the lifetime, yields no
        ''' definition item.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSingleSignOnLifeTime
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Function

    End Class
End Namespace
