' Maps the single network fax item (ctlNetworkFax) of an MfpNetworkFaxSetting panel onto the
' common admin-setting operations. These cover reading its value or text, returning or showing the
' control, taking its initial value from the original device settings, and writing the screen back
' through the panel's own GUIToObject. Each method casts the passed control with GetControlType
' and then selects on the item type. Any type other than ctlNetworkFax therefore gives an empty
' string, Nothing or no change. InitControl does nothing, and GetDefineItem returns Nothing for
' every type, so the control gets no definition item from this class.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent

Namespace GUI.MdiChild.AdminSetting.Common.Process


    ''' <summary>
    ''' ネットワークFAX設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxSetting

#Region "処理種別のコントロールを返す"
        ''' <summary>
        ''' 処理種別のコントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkFaxSetting
            ' The control must be an MfpNetworkFaxSetting, or DirectCast raises
            ' InvalidCastException. Nothing passes through unchanged and fails later at the first
            ' member access.
            Return DirectCast(objControl, MfpNetworkFaxSetting)
        End Function
#End Region

        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "各コントロールを返す"
        ''' <summary>
        ''' 各コントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)
            ' Only ctlNetworkFax has a control here; every other item type falls through to the
            ' Nothing returned below.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    Return objCtlType.ctlNetworkFax
            End Select

            objCtlType = Nothing

            Return Nothing
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

#Region "初期値が設定されているテキストを返す"
        ''' <summary>
        ''' 初期値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">比較元:機器固有情報の設定</param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String
            Dim strDefaultData As String = ""   ' 初期値

            ' The initial value is read from the original settings used for comparison, never from
            ' the screen.
            Dim objNetworkFax As CNetworkFaxPermanentInf = objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    ' TypeInfo of the stored network fax setting becomes the initial text; other
                    ' item types leave the empty string in place.
                    strDefaultData = objNetworkFax.NetworkFaxSetting.TypeInfo

            End Select

            objNetworkFax = Nothing

            Return strDefaultData
        End Function
#End Region

#Region "定義情報を返す"
        ''' <summary>
        ''' 定義情報を返す
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            ' The ctlNetworkFax case and every other type alike end in Nothing, so callers get no
            ' definition item for any type.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    Return Nothing

            End Select

            Return Nothing
        End Function
#End Region

        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "表示値が設定されているテキストを返す"
        ''' <summary>
        ''' 表示値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""

            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    ' Reads GetText of the control, whereas GetDisplayData below reads GetValue
                    ' for the same item.
                    strDisplayValue = objCtlType.ctlNetworkFax.GetText()

            End Select

            objCtlType = Nothing

            Return strDisplayValue
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

#Region "画面に表示するデータを返す"
        ''' <summary>
        ''' 画面に表示するデータを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""   ' 画面表示データ

            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    ' Reads the control's value form; unmatched item types return the empty string
                    ' set above.
                    strDisplayData = objCtlType.ctlNetworkFax.GetValue()

            End Select

            objCtlType = Nothing

            Return strDisplayData
        End Function
#End Region

#Region "画面データをオブジェクトに設定する"
        ''' <summary>
        ''' 画面データをオブジェクトに設定する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)
            ' The panel maps its own fields; this only casts the control and forwards the setting
            ' object.
            objCtlType.GUIToObject(objDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロールを初期化する"
        ''' <summary>
        ''' コントロールを初期化する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

        End Sub
#End Region

#Region "指定したパネルを表示状態する"
        ''' <summary>
        ''' 指定したパネルを表示状態する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' Only the network fax control can be made visible; other item types change nothing
            ' and hide nothing.
            Dim objCtlType As MfpNetworkFaxSetting = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    objCtlType.ctlNetworkFax.Visible = True

            End Select

            objCtlType = Nothing

        End Sub
#End Region

    End Class
End Namespace
