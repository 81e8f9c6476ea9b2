' Gives the run-settings power panel the same shared entry points as the proxy and sleep helpers,
' and each one first casts the supplied control to MfpRunSetting. Every item switch holds only a
' Case Else. As a result, for any TypeAdminSetting value the display and default getters return an
' empty string, GetControl and GetDefineItem return Nothing, and VisibleTargetPanel and
' InitControl change nothing. GUIToObject is the one method whose work, copying the panel into the
' settings object, is done by the panel itself.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.Common.Enumeration
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.Process.PowerManage

    Public Class CRunSetting
#Region " Method "
        ''' <summary>
        ''' The cast still runs in every method that calls it, so a control that is not an
        ''' MfpRunSetting throws InvalidCastException even though no sub-control is read afterwards.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.PowerManage.MfpRunSetting
            Return CType(objControl, AdminSetting.PowerManage.MfpRunSetting)
        End Function
        ''' <summary>
        ''' Display Dataを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objRunMfpSetting As AdminSetting.PowerManage.MfpRunSetting = GetControlType(objControl)

            ' With only Case Else, the empty string set above is what every item type receives.
            Select Case enmType
                Case Else
            End Select
            objRunMfpSetting = Nothing
            Return strDisplayData
        End Function
        ''' <summary>
        ''' Display Valueを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Value</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objRunMfpSetting As AdminSetting.PowerManage.MfpRunSetting = GetControlType(objControl)

            Select Case enmType
                Case Else
            End Select
            objRunMfpSetting = Nothing
            Return strDisplayValue
        End Function
        ''' <summary>
        ''' Controlを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Control</returns>
        ''' <remarks></remarks>
        Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim objRunMfpSetting As AdminSetting.PowerManage.MfpRunSetting = GetControlType(objControl)

            ' Whatever the item type, the result is Nothing, so a caller that expects a
            ' sub-control here has to handle its absence.
            Select Case enmType
                Case Else
            End Select
            objRunMfpSetting = Nothing
            Return Nothing
        End Function
        ''' <summary>
        ''' Default Dataを取得する
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">読込んだ端末より取得し、格納されている管理情報オブジェクト</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <param name="objControl">対象Control</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDefaultData(
                                 ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                 ByVal enmType As CConst.TypeAdminSetting, _
                                 ByVal objControl As System.Windows.Forms.Control) As String
            Dim strDefaultData As String = ""
            Dim groupBoxRunSetting As CDeviceAdminSetting = objOriginalDeviceAdminSetting

            ' No item type reads a device value, so the result is an empty string for every input.
            Select Case enmType
                Case Else
            End Select
            groupBoxRunSetting = Nothing
            Return strDefaultData
        End Function
        ''' <summary>
        ''' Control Visible
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objRunMfpSetting As AdminSetting.PowerManage.MfpRunSetting = GetControlType(objControl)

            ' No branch changes visibility, so every sub-control of the panel keeps its current
            ' state.
            Select Case enmType
                Case Else
            End Select
            objRunMfpSetting = Nothing
        End Sub
        ''' <summary>
        ''' 画面情報をオブジェクトに転送するメソッド
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objDeviceAdminSetting">管理情報セットオブジェクト</param>
        ''' <remarks></remarks>
        Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The ByRef settings object is passed straight through, so whatever
            ' MfpRunSetting.GUIToObject writes into it, or assigns to it through a ByRef
            ' parameter, is what the caller sees afterwards.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        ''' <summary>
        ''' Controlを初期化する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objParameterInfo">管理情報パラメータ</param>
        ''' <remarks></remarks>
        Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)
            ' Apart from the type check done by the cast, nothing on the panel is set up here, and
            ' objParameterInfo is not read.
            Dim objMfpRunSetting As AdminSetting.PowerManage.MfpRunSetting = GetControlType(objControl)

            objMfpRunSetting = Nothing
        End Sub
        ''' <summary>
        ''' Every item type ends at the final Return Nothing.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
            Select Case enmType
                Case Else
            End Select
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
