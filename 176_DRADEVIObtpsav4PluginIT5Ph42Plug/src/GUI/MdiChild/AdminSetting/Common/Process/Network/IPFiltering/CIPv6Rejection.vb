' Static helpers that route a TypeAdminSetting value to one of six child controls of an
' MfpIPv6RejectionSetting panel: an enable check box and five IPv6 address range controls. Every
' public method receives the panel as a plain Control and casts it first, so callers must pass
' that panel type. For the chosen child, the methods read its value or text, return it, show it,
' or build its default display text from the device's stored IPv6 rejection ranges. InitControl
' sets up all six children at once, and GetDefineItem supplies the start and end definitions for
' the range controls. No state is kept between calls; each method works only on the control and
' settings passed in.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so it is never instantiated; each call
    ''' is independent of the others.
    ''' </summary>
    Public Class CIPv6Rejection

#Region "メソッド"

        ''' <summary>
        ''' コントロールのタイプを返す
        ''' </summary>
        ''' <param name="objControl">更新元のコントロールオブジェクト</param>
        ''' <returns>コントロールのタイプ</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpIPv6RejectionSetting

            ' CType throws InvalidCastException when objControl is another control type. A Nothing
            ' argument passes through as Nothing, so the caller then fails with
            ' NullReferenceException on its first member access.
            Return CType(objControl, MfpIPv6RejectionSetting)

        End Function

        ''' <summary>
        ''' ＧＵＩに表示する値を取得する
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="enmType">コントロールの種類</param>
        ''' <returns>ＧＵＩに表示する値</returns>
        Public Overloads Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Stays empty when enmType is none of the six IPv6 rejection items, so an unrelated
            ' type yields "" rather than an error.
            Dim strText As String = ""
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable    'チェックボックス
                    ' This method reads each child through GetValue, while GetDisplayValue below
                    ' uses GetText for the same six items. Keep the two methods' case lists in
                    ' step when a range is added.
                    strText = ctlTarget.ctlIPv6FilteringRejectionEnable.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange1.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange2.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange3.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange4.GetValue()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange5.GetValue()
            End Select

            ' Clearing the local reference only drops this method's variable; the panel and its
            ' children are unchanged.
            ctlTarget = Nothing

            Return strText

        End Function

        ''' <summary>
        ''' ＧＵＩに表示する値を取得する（Validate用のValue-Property）
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="enmType">コントロールの種類</param>
        ''' <returns>ＧＵＩに表示する値</returns>
        Public Overloads Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' As in GetDisplayData, an enmType outside the six cases returns "".
            Dim strText As String = ""
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable    'チェックボックス
                    ' GetText is the accessor this method relies on for every item, the check box
                    ' included.
                    strText = ctlTarget.ctlIPv6FilteringRejectionEnable.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange1.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange2.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange3.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange4.GetText()
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange5.GetText()
            End Select

            ctlTarget = Nothing

            Return strText

        End Function

        ''' <summary>
        ''' GUIの名称に紐づいたコントロールを返す
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="enmType">コントロールの種類</param>
        ''' <returns>コントロール</returns>
        Public Overloads Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

            ' Each listed case assigns ctlReturn, and Case Else sets it to Nothing explicitly, so
            ' the variable is always set before Return.
            Dim ctlReturn As Control
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable    'チェックボックス
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionEnable
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionRange1
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionRange2
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionRange3
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionRange4
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    ctlReturn = ctlTarget.ctlIPv6FilteringRejectionRange5
                Case Else
                    ' A type this panel does not own returns Nothing, and callers must check for
                    ' that before using the result.
                    ctlTarget = Nothing
                    ctlReturn = Nothing
            End Select

            Return ctlReturn

        End Function

        ''' <summary>
        ''' GUIの名称に紐づいた設定値を返す（デフォルト値を返すときに使用するメソッド）
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">デバイスの詳細設定情報</param>
        ''' <param name="enmType">コントロールの種類</param>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <returns>項目に紐づいた設定値</returns>
        ''' <remarks>表示用の値を返す</remarks>
        Public Overloads Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As v4.DataObjectV613.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

            ' The default is "" when enmType matches none of the cases below.
            Dim strText As String = ""
            ' DirectCast is used here instead of GetControlType; it likewise throws
            ' InvalidCastException for any other control type.
            Dim ctlTarget As MfpIPv6RejectionSetting = DirectCast(objControl, MfpIPv6RejectionSetting)
            ' The chain NetworkSetting.IPFiltering.IPv6Rejection is walked before the Select. If
            ' any link is Nothing, a NullReferenceException is raised even for an enmType this
            ' method would otherwise ignore.
            Dim objDeviceRange As v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CIPv6Rejection = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable    'チェックボックス
                    ' Boolean.ToString gives "True" or "False", so the check box default is that
                    ' literal text, not an on/off message.
                    strText = objDeviceRange.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    ' Range control N is paired with stored item "N", passed as a string key. For
                    ' example, Range3 reads GetItemByIndex("3"). GetItemByIndex is called twice
                    ' per case, once for the start and once for the end address. The range
                    ' control's own CreateValueList turns that pair into the display string.
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange1.CreateValueList(objDeviceRange.GetItemByIndex("1").StartAddress, objDeviceRange.GetItemByIndex("1").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange2.CreateValueList(objDeviceRange.GetItemByIndex("2").StartAddress, objDeviceRange.GetItemByIndex("2").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange3.CreateValueList(objDeviceRange.GetItemByIndex("3").StartAddress, objDeviceRange.GetItemByIndex("3").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange4.CreateValueList(objDeviceRange.GetItemByIndex("4").StartAddress, objDeviceRange.GetItemByIndex("4").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    strText = ctlTarget.ctlIPv6FilteringRejectionRange5.CreateValueList(objDeviceRange.GetItemByIndex("5").StartAddress, objDeviceRange.GetItemByIndex("5").EndAddress)
            End Select
            ' Only the local reference is released; the device settings object is not modified.
            objDeviceRange = Nothing

            Return strText

        End Function

        ''' <summary>
        ''' GUIの名称に紐づいたコントロールを表示する
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="enmType">コントロールの種類</param>
        Public Overloads Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

            ' Only the single child selected by enmType is made visible. Nothing here hides the
            ' other children, so any hiding must happen elsewhere.
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable    'チェックボックス
                    ctlTarget.ctlIPv6FilteringRejectionEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1
                    ctlTarget.ctlIPv6FilteringRejectionRange1.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2
                    ctlTarget.ctlIPv6FilteringRejectionRange2.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3
                    ctlTarget.ctlIPv6FilteringRejectionRange3.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4
                    ctlTarget.ctlIPv6FilteringRejectionRange4.Visible = True
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    ctlTarget.ctlIPv6FilteringRejectionRange5.Visible = True
            End Select
            ctlTarget = Nothing

        End Sub

        ''' <summary>
        ''' ファンクションキーを押されたときのオブジェクト出力処理
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="objDeviceAdminSetting">デバイスの詳細設定情報</param>
        Public Overloads Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)

            ' The same cast rule applies: a non-matching control throws InvalidCastException
            ' before anything is written.
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            ' The whole panel writes itself into the settings object, and enmType plays no part
            ' here. The parameter is ByRef, so a replaced reference reaches the caller only if the
            ' panel's own GUIToObject also takes it ByRef.
            ctlTarget.GUIToObject(objDeviceAdminSetting)

        End Sub

        ''' <summary>
        ''' コントロールの初期化処理
        ''' </summary>
        ''' <param name="objControl">コントロールタイプ</param>
        ''' <param name="objParameterInfo">アクセスキーに紐づいた属性</param>
        Public Overloads Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

            ' All six children are initialised in one pass, so this should run before the value,
            ' display or visibility helpers are used on the panel.
            Dim ctlTarget As MfpIPv6RejectionSetting = GetControlType(objControl)

            Dim objUserCtl As UCtlAdminCheck
            Dim objIPV6UserCtl As UCtlAdminIpv6RangeSetting

            ' The check box gets its on and off captions from objParameterInfo. It shares the
            ' panel's ToolTip1 with the range controls and is told to show its value on the
            ' spread.
            objUserCtl = ctlTarget.ctlIPv6FilteringRejectionEnable
            objUserCtl.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The True argument yields the start-address definition and False the end-address
            ' definition, so each range control validates its two ends against separate rules.
            objIPV6UserCtl = ctlTarget.ctlIPv6FilteringRejectionRange1
            objIPV6UserCtl.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1, True), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1, False), PsaInputTextIPV6.ControlTypeIPV6.eIPV6, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' GetDefineItem returns the same definitions for every range type. Ranges 2 to 5
            ' therefore receive exactly the same start and end rules as range 1; only the target
            ' control differs.
            objIPV6UserCtl = ctlTarget.ctlIPv6FilteringRejectionRange2
            objIPV6UserCtl.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2, True), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2, False), PsaInputTextIPV6.ControlTypeIPV6.eIPV6, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Every range control uses the IPv6 input mode and the same objParameterInfo and
            ' tooltip as the check box.
            objIPV6UserCtl = ctlTarget.ctlIPv6FilteringRejectionRange3
            objIPV6UserCtl.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3, True), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3, False), PsaInputTextIPV6.ControlTypeIPV6.eIPV6, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objIPV6UserCtl = ctlTarget.ctlIPv6FilteringRejectionRange4
            objIPV6UserCtl.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4, True), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4, False), PsaInputTextIPV6.ControlTypeIPV6.eIPV6, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' This is the fifth and last range; a sixth range would need its own call here and its
            ' own case in every Select above.
            objIPV6UserCtl = ctlTarget.ctlIPv6FilteringRejectionRange5
            objIPV6UserCtl.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5, True), GetDefineItem(CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5, False), PsaInputTextIPV6.ControlTypeIPV6.eIPV6, ctlTarget.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' Only the local reference is cleared; the initialised children keep their settings.
            ctlTarget = Nothing

        End Sub

        ''' <summary>
        ''' アクセスキーに紐づいた初期情報を取得する
        ''' </summary>
        ''' <param name="enmType">コントロールの種類</param>
        Private Overloads Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal blnFrom As Boolean = True) As Parameter.CDefineItem

            Dim objDefineItem As Parameter.CDefineItem
            ' All definitions come from the shared IPv6Rejection entry of the filtering validation
            ' defaults, not from the device's current settings.
            Dim objDefineAdminSetting As Define.Objects.DeviceInfoDetail.Parameter.Filtering.CIPv6Rejection = Define.Validater.DefDeviceInfoDetail_Filtering.IPv6Rejection

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionEnable
                    objDefineItem = objDefineAdminSetting.Enable
                ' The five range types share one case because the definition holds a single
                ' AddressRange entry, not one entry per range.
                Case CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange1, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange2, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange3, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange4, CConst.TypeAdminSetting.ctlIPv6FilteringRejectionRange5
                    If blnFrom Then
                        ' blnFrom True selects StartAddress and False selects EndAddress. For
                        ' example, InitControl calls GetDefineItem(Range4, False) to get the end
                        ' rule.
                        objDefineItem = objDefineAdminSetting.AddressRangeList.AddressRange.StartAddress
                    Else
                        objDefineItem = objDefineAdminSetting.AddressRangeList.AddressRange.EndAddress
                    End If
                ' For any other type the result is Nothing, and a caller passing it on must allow
                ' for that.
                Case Else
                    objDefineAdminSetting = Nothing
                    objDefineItem = Nothing
            End Select

            Return objDefineItem

        End Function

#End Region

    End Class

End Namespace
