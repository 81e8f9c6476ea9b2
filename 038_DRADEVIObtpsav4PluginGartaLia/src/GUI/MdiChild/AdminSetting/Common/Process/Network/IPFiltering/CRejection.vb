' Static helpers that route generic admin-setting operations to the rejection panel
' (MfpRejectionSetting), which holds one enable switch and five address-range inputs. Each public
' method casts the passed Control to that panel and then uses a CConst.TypeAdminSetting value to
' pick one of the six child controls to read, return, show, or fill from the original device
' settings. InitControl sets up all six children at once, taking range define items from
' GetDefineItem and sharing the panel's ToolTip1 and the given parameter info. GUIToObject writes
' back by handing the whole device setting to the panel, so no per-item routing happens on the
' write path.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.UserControl
Imports KONES = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.DeviceInfoDetail.Parameter.Filtering

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
''' <summary>
''' リジェクトファンクション
''' </summary>
''' <remarks>
''' 全ての動作をここに集約する
''' </remarks>
    Public Class CRejection
        ''' <summary>
        ''' 実際のコントロールにキャストする
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <returns>実際のコントロール</returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpRejectionSetting
            ' DirectCast does no conversion, so a control of any other type throws
            ' InvalidCastException here; every public method goes through this cast, so each one
            ' needs the rejection panel itself as objControl.
            Return DirectCast(objControl, MfpRejectionSetting)
        End Function
        ''' <summary>
        ''' データ取得(データ)
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <returns>データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            ' Starts as an empty string so that an enum value outside the six rejection items
            ' falls through the Select and returns "" rather than Nothing.
            Dim strData As String = ""
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' Each case reads GetValue from the matching child, giving the stored data form;
            ' GetDisplayValue below has the same cases but reads GetText, so the two methods must
            ' keep their case lists in step.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    strData = objLocalControl.ctlIPFilteringRejectionEnable.GetValue
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                    strData = objLocalControl.ctlIPFilteringRejectionRange1.GetValue
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                    strData = objLocalControl.ctlIPFilteringRejectionRange2.GetValue
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                    strData = objLocalControl.ctlIPFilteringRejectionRange3.GetValue
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                    strData = objLocalControl.ctlIPFilteringRejectionRange4.GetValue
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    strData = objLocalControl.ctlIPFilteringRejectionRange5.GetValue
            End Select
            ' This only clears the local variable; the panel and its child controls are not
            ' affected.
            objLocalControl = Nothing
            'データの返却
            Return strData

        End Function
        ''' <summary>
        ''' データ取得(文字列)
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            ' As in GetDisplayData, an unmatched type returns "" because no case assigns strData.
            Dim strData As String = ""
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' The same six-way mapping as GetDisplayData, except that each case calls GetText on
            ' the child instead of GetValue.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    strData = objLocalControl.ctlIPFilteringRejectionEnable.GetText
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                    strData = objLocalControl.ctlIPFilteringRejectionRange1.GetText
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                    strData = objLocalControl.ctlIPFilteringRejectionRange2.GetText
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                    strData = objLocalControl.ctlIPFilteringRejectionRange3.GetText
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                    strData = objLocalControl.ctlIPFilteringRejectionRange4.GetText
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    strData = objLocalControl.ctlIPFilteringRejectionRange5.GetText
            End Select
            objLocalControl = Nothing
            'データの返却
            Return strData

        End Function
        ''' <summary>
        ''' 操作対象コントロールの取得
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <returns>操作対象コントロール</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control

            ' Unlike the two getters above, this returns the child control itself, so callers can
            ' work with it directly.
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' Each matched case returns from inside the Select, so the local reference is cleared
            ' only on the Case Else path.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    Return objLocalControl.ctlIPFilteringRejectionEnable
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                    Return objLocalControl.ctlIPFilteringRejectionRange1
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                    Return objLocalControl.ctlIPFilteringRejectionRange2
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                    Return objLocalControl.ctlIPFilteringRejectionRange3
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                    Return objLocalControl.ctlIPFilteringRejectionRange4
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    Return objLocalControl.ctlIPFilteringRejectionRange5
                ' Any other type yields Nothing, so callers must check for Nothing before using
                ' the result; the string getters return "" in the same situation.
                Case Else
                    objLocalControl = Nothing
                    Return Nothing
            End Select

        End Function
        ''' <summary>
        ''' データ表示
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">変更前の機器情報</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <param name="objControl">実体コントロール</param>
        ''' <returns>データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As KONES.Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String
            ' Stays "" for an enum value that no case handles.
            Dim strData As String = ""
            ' The panel is needed here only to call CreateValueList on the matching range child;
            ' the values themselves come from the device setting, not from the screen.
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' Reads the rejection settings from the pre-change device information passed in, so
            ' the strings built here reflect the original device values and not what the user has
            ' typed.
            Dim objRject As KONES.Device.AdminSetting.Network.Parameter.CRejection _
                = objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.Rejection

            ' Produces the string for the original value of one item, built the same way the
            ' matching panel child builds it, so a caller can set it beside the value read from
            ' the screen.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    ' The enable item is turned to a string straight from IsEnable with ToString;
                    ' it does not go through the switch control.
                    strData = objRject.IsEnable.ToString
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                    ' Range N looks up the item by the string key "N" ("1" to "5"), which ties
                    ' each of the five range controls to one indexed entry in the device's
                    ' rejection list. GetItemByIndex is called twice, once for the start address
                    ' and once for the end address, and the child's CreateValueList joins the two
                    ' into one string.
                    strData = objLocalControl.ctlIPFilteringRejectionRange1.CreateValueList( _
                                  objRject.GetItemByIndex("1").StartAddress, _
                                  objRject.GetItemByIndex("1").EndAddress)

                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                    strData = objLocalControl.ctlIPFilteringRejectionRange2.CreateValueList( _
                                  objRject.GetItemByIndex("2").StartAddress, _
                                  objRject.GetItemByIndex("2").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                    strData = objLocalControl.ctlIPFilteringRejectionRange3.CreateValueList( _
                                  objRject.GetItemByIndex("3").StartAddress, _
                                  objRject.GetItemByIndex("3").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                    strData = objLocalControl.ctlIPFilteringRejectionRange4.CreateValueList( _
                                  objRject.GetItemByIndex("4").StartAddress, _
                                  objRject.GetItemByIndex("4").EndAddress)
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    strData = objLocalControl.ctlIPFilteringRejectionRange5.CreateValueList( _
                                  objRject.GetItemByIndex("5").StartAddress, _
                                  objRject.GetItemByIndex("5").EndAddress)

            End Select
            ' Clears only the local reference to the device's rejection object; the device setting
            ' itself is left unchanged.
            objRject = Nothing

            Return strData
        End Function
        ''' <summary>
        ''' パネル設定
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <param name="enmType">コントロール種別</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            ' Only sets Visible to True on the one chosen child; nothing here hides the others.
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' An enum value outside the six rejection items matches no case, so no control
            ' changes.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    objLocalControl.ctlIPFilteringRejectionEnable.Visible = True
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1
                    objLocalControl.ctlIPFilteringRejectionRange1.Visible = True
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2
                    objLocalControl.ctlIPFilteringRejectionRange2.Visible = True
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3
                    objLocalControl.ctlIPFilteringRejectionRange3.Visible = True
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4
                    objLocalControl.ctlIPFilteringRejectionRange4.Visible = True
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5
                    objLocalControl.ctlIPFilteringRejectionRange5.Visible = True
            End Select
            objLocalControl = Nothing

        End Sub
        ''' <summary>
        ''' 画面→機器情報
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <param name="objDeviceAdminSetting">機器情報</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, _
                                      ByRef objDeviceAdminSetting As KONES.Device.CDeviceAdminSetting)

            ' The panel's own GUIToObject copies all rejection inputs into the device setting. The
            ' argument is ByRef, so the panel may replace the caller's object reference as well as
            ' change its contents.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

        End Sub
        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="objControl">実体コントロール</param>
        ''' <param name="objParameterInfo">関連付けパラメータ情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, _
                                      ByVal objParameterInfo As CParameterInfo)
            ' Must run before the getters above give meaningful text, since it gives each child
            ' its define items, its messages and the shared tooltip.
            Dim objLocalControl As MfpRejectionSetting = GetControlType(objControl)

            ' The enable switch takes its on and off captions from the parameter info; it does not
            ' use GetDefineItem.
            objLocalControl.ctlIPFilteringRejectionEnable.InitControl( _
                                                               objParameterInfo.OnMessage, _
                                                               objParameterInfo.OffMessage, _
                                                               objLocalControl.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.DoDispValueOnSpread.Yes)

            ' Each range control gets two define items, one for the start address (True) and one
            ' for the end address (False), and is set to IP-address input mode. The five range
            ' blocks below differ only in which child and which enum value they use.
            objLocalControl.ctlIPFilteringRejectionRange1.InitControl( _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, True), _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1, False), _
                                                               UserComponent.PsaInputText.ControlType.IPAddress, _
                                                               objLocalControl.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.DoDispValueOnSpread.Yes)

            objLocalControl.ctlIPFilteringRejectionRange2.InitControl( _
                                                                GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, True), _
                                                                GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2, False), _
                                                                UserComponent.PsaInputText.ControlType.IPAddress, _
                                                                objLocalControl.ToolTip1, _
                                                                objParameterInfo, _
                                                                CConst.DoDispValueOnSpread.Yes)

            objLocalControl.ctlIPFilteringRejectionRange3.InitControl( _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, True), _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3, False), _
                                                               UserComponent.PsaInputText.ControlType.IPAddress, _
                                                               objLocalControl.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.DoDispValueOnSpread.Yes)

            objLocalControl.ctlIPFilteringRejectionRange4.InitControl( _
                                                                GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, True), _
                                                                GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4, False), _
                                                                UserComponent.PsaInputText.ControlType.IPAddress, _
                                                                objLocalControl.ToolTip1, _
                                                                objParameterInfo, _
                                                                CConst.DoDispValueOnSpread.Yes)

            objLocalControl.ctlIPFilteringRejectionRange5.InitControl( _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5, True), _
                                                               GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5, False), _
                                                               UserComponent.PsaInputText.ControlType.IPAddress, _
                                                               objLocalControl.ToolTip1, _
                                                               objParameterInfo, _
                                                               CConst.DoDispValueOnSpread.Yes)

            ' Clears only the local variable; the initialized child controls keep their settings.
            objLocalControl = Nothing

        End Sub
        ''' <summary>
        ''' Defineの取得
        ''' </summary>
        ''' <param name="enmType">コントロール種別</param>
        ''' <param name="blnFrom">開始アドレスならTrue終了アドレスならFalse</param>
        ''' <returns>Define情報</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting _
                                      , Optional ByVal blnFrom As Boolean = True) As DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter.CDefineItem

            ' Reads the rejection definition for the device detail parameters; the ranges' start
            ' and end define items come from this object.
            Dim objLocal As Define.Objects.DeviceInfoDetail.Parameter.Filtering.CRejection = DefDeviceInfoDetail_Filtering.Rejection

            Select Case enmType

                ' Enable maps to the definition's Enable item whatever blnFrom is; InitControl
                ' does not call this method for the enable switch.
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionEnable
                    Return objLocal.Enable
                ' All five ranges share the same define items, so ranges 1 to 5 have identical
                ' start and end definitions, and only blnFrom changes the result. For example,
                ' (Range3, True) and (Range1, True) both return
                ' AddressRangeList.AddressRange.StartAddress.
                Case CConst.TypeAdminSetting.ctlIPFilteringRejectionRange1 _
                   , CConst.TypeAdminSetting.ctlIPFilteringRejectionRange2 _
                   , CConst.TypeAdminSetting.ctlIPFilteringRejectionRange3 _
                   , CConst.TypeAdminSetting.ctlIPFilteringRejectionRange4 _
                   , CConst.TypeAdminSetting.ctlIPFilteringRejectionRange5

                    ' True gives the start-address item and False gives the end-address item;
                    ' blnFrom defaults to True when it is left out.
                    If blnFrom Then
                        Return objLocal.AddressRangeList.AddressRange.StartAddress
                    Else
                        Return objLocal.AddressRangeList.AddressRange.EndAddress
                    End If
                ' Any type that is not a rejection item returns Nothing as the define item.
                Case Else
                    objLocal = Nothing
                    Return Nothing
            End Select
        End Function
    End Class
End Namespace
