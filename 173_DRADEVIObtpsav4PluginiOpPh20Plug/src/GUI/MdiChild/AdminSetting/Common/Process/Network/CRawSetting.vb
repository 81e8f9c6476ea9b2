' Shared helpers that drive the RAW port panel of the admin-setting screen through a plain Windows
' Forms Control. Each public method casts the control to MfpRawSetting and uses the
' TypeAdminSetting value to pick one of six port controls, ctlRawPort1 to ctlRawPort6. InitControl
' sets all six up alike as CheckText controls that share one port-number definition item. The read
' methods return a port's stored value, its shown text or the control itself. GetDefaultData
' builds the comparison value from the original device setting's RawPort entries "1" to "6"
' through the same port control's CreateValueList, taking each entry's IsEnable and PortNo.
' GUIToObject passes the whole panel back into the setting object, and the class holds no state
' between calls.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' RAW設定 画面コントロール制御クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CRawSetting

#Region "Private Method"

        ''' <summary>
        ''' RAW設定 GUI画面コントロールCast
        ''' </summary>
        ''' <returns>RAW設定 GUI画面キャストコントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpRawSetting

            ' CType is a checked cast. A control of another type raises InvalidCastException here.
            ' A Nothing control comes back as Nothing, and the caller's With block then fails on
            ' its first member access with a NullReferenceException.
            Return CType(objControl, Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpRawSetting)

        End Function

        ''' <summary>
        ''' RAW設定 初期化処理
        ''' </summary>
        ''' <param name="objControl">初期化対象コントロール</param>
        ''' <param name="objParameterInfo">項目定義情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control _
                                    , ByVal objParameterInfo As CParameterInfo)
            ' The six calls differ only in which port control and which kind they use. Each one
            ' uses the CheckText control type, the shared ToolTip1, the parameter info's OnMessage
            ' and OffMessage labels, an empty string for the next argument, DoControlEnable.No and
            ' IsReadOnly.No, and shows its value on the spread. A seventh port would need its own
            ' block here, a GetDefineItem case, and a case in every dispatch method below.
            With GetControlType(objControl)
                '【RAW設定】RAW1
                .ctlRawPort1.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort1) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)

                '【RAW設定】RAW2
                .ctlRawPort2.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort2) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)

                '【RAW設定】RAW3
                .ctlRawPort3.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort3) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)

                '【RAW設定】RAW4
                .ctlRawPort4.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort4) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)

                '【RAW設定】RAW5
                .ctlRawPort5.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort5) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)

                '【RAW設定】RAW6
                .ctlRawPort6.InitControl( _
                        GetDefineItem(CConst.TypeAdminSetting.ctlRawPort6) _
                        , Common.GUI.CDefine.ControlType.CheckText _
                        , .ToolTip1 _
                        , objParameterInfo _
                        , objParameterInfo.OnMessage _
                        , objParameterInfo.OffMessage _
                        , "" _
                        , CConst.DoControlEnable.No _
                        , CConst.IsReadOnly.No _
                        , CConst.DoDispValueOnSpread.Yes)
            End With

        End Sub

        ''' <summary>
        ''' RAW設定 項目定義情報取得
        ''' </summary>
        ''' <param name="enmType">取得項目種別</param>
        ''' <returns>項目定義情報</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' Every port kind returns the very same item, PortInfoList.PortInfo.PortNo. All six
            ' port controls therefore share one port-number definition, and a change to that
            ' definition reaches all six at once.
            With Define.Validater.DefDeviceInfoDetail_RawPort

                ' The six port cases are listed separately even though they return the same item.
                ' Only these six kinds get a definition item; any other kind falls to the last
                ' case.
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        Return .PortInfoList.PortInfo.PortNo
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        Return .PortInfoList.PortInfo.PortNo
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        Return .PortInfoList.PortInfo.PortNo
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        Return .PortInfoList.PortInfo.PortNo
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        Return .PortInfoList.PortInfo.PortNo
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        Return .PortInfoList.PortInfo.PortNo
                    ' Any kind that is not one of the six RAW ports gets Nothing. InitControl
                    ' never asks for such a kind, since it names only ports 1 to 6.
                    Case Else
                        Return Nothing
                End Select

            End With

        End Function

#End Region

#Region "Public Method"

        ''' <summary>
        ''' RAW設定 画面データ取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">取得データ種別</param>
        ''' <returns>選択値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            ' Each port case maps straight to that port control's GetValue. For example,
            ' ctlRawPort3 gives ctlRawPort3.GetValue(). A print service kind matches no case here,
            ' so strData stays the empty string and no error is raised.
            With GetControlType(objControl)
                '【RAW設定】
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        strData = .ctlRawPort1.GetValue()
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        strData = .ctlRawPort2.GetValue()
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        strData = .ctlRawPort3.GetValue()
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        strData = .ctlRawPort4.GetValue()
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        strData = .ctlRawPort5.GetValue()
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        strData = .ctlRawPort6.GetValue()
                End Select

            End With

            'Return Value
            Return strData

        End Function

        ''' <summary>
        ''' RAW設定 表示値取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">取得データ種別</param>
        ''' <returns>選択文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            ' This uses the same six-way dispatch as GetDisplayData, but through GetText. The
            ' result is the port control's shown text rather than its stored value, and an
            ' unmatched kind still gives the empty string.
            With GetControlType(objControl)
                '【RAW設定】
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        strData = .ctlRawPort1.GetText()
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        strData = .ctlRawPort2.GetText()
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        strData = .ctlRawPort3.GetText()
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        strData = .ctlRawPort4.GetText()
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        strData = .ctlRawPort5.GetText()
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        strData = .ctlRawPort6.GetText()
                End Select

            End With

            'Return Value
            Return strData

        End Function

        ''' <summary>
        ''' RAW設定 コントロール取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">取得データ種別</param>
        ''' <returns>対象コントロール</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            'データ取得処理
            '--- Setting
            With GetControlType(objControl)
                '【RAW設定】
                Select Case enmType
                    ' This returns the port control itself rather than its data. Any kind outside
                    ' the six ports returns Nothing, which the caller must test for before
                    ' touching the result.
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        Return .ctlRawPort1
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        Return .ctlRawPort2
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        Return .ctlRawPort3
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        Return .ctlRawPort4
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        Return .ctlRawPort5
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        Return .ctlRawPort6
                    Case Else
                        Return Nothing
                End Select

            End With

        End Function

        ''' <summary>
        ''' RAW設定 比較元データ取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">機器管理設定情報(比較元データ)</param>
        ''' <param name="enmType">取得データ種別検索ID</param>
        ''' <param name="objControl">コントロール情報</param>
        ''' <returns>選択値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting _
                                , ByVal enmType As CConst.TypeAdminSetting _
                                , ByVal objControl As Windows.Forms.Control) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            'ネットワーク設定
            With objOriginalDeviceAdminSetting.NetworkSetting.RawPort

                '【RAW設定】
                Select Case enmType
                    ' Screen port N reads the RawPort entry whose string key is "N", so
                    ' ctlRawPort1 pairs with "1" and ctlRawPort6 with "6". Each case calls
                    ' GetItemByIndex twice, once for IsEnable and once for PortNo. The baseline is
                    ' then formed by that port's own CreateValueList from the original state and
                    ' number, which means objControl must be an MfpRawSetting here as in the other
                    ' methods.
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        strData = GetControlType(objControl).ctlRawPort1.CreateValueList( _
                                    .GetItemByIndex("1").IsEnable _
                                    , .GetItemByIndex("1").PortNo _
                                    )
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        strData = GetControlType(objControl).ctlRawPort2.CreateValueList( _
                                    .GetItemByIndex("2").IsEnable _
                                    , .GetItemByIndex("2").PortNo _
                                    )
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        strData = GetControlType(objControl).ctlRawPort3.CreateValueList( _
                                    .GetItemByIndex("3").IsEnable _
                                    , .GetItemByIndex("3").PortNo _
                                    )
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        strData = GetControlType(objControl).ctlRawPort4.CreateValueList( _
                                    .GetItemByIndex("4").IsEnable _
                                    , .GetItemByIndex("4").PortNo _
                                    )
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        strData = GetControlType(objControl).ctlRawPort5.CreateValueList( _
                                    .GetItemByIndex("5").IsEnable _
                                    , .GetItemByIndex("5").PortNo _
                                    )
                    ' The last port follows the same pattern with key "6". Renumbering ports on
                    ' screen means changing both the control and the string key in the matching
                    ' case.
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        strData = GetControlType(objControl).ctlRawPort6.CreateValueList( _
                                    .GetItemByIndex("6").IsEnable _
                                    , .GetItemByIndex("6").PortNo _
                                    )
                End Select

            End With

            ' For a kind with no case, the method returns the empty string without calling
            ' GetItemByIndex or casting objControl. A wrong control is then not detected, although
            ' RawPort is still read from the original setting by the With line.
            Return strData

        End Function

        ''' <summary>
        ''' RAW設定 パネル表示処理
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">処理対象</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control _
                                             , ByVal enmType As CConst.TypeAdminSetting)

            ' This only sets the chosen port's Visible to True and never hides any port. Showing
            ' ports 1 and 2 in turn therefore leaves both visible.
            With GetControlType(objControl)
                '【RAW設定】
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlRawPort1
                        .ctlRawPort1.Visible = True
                    Case CConst.TypeAdminSetting.ctlRawPort2
                        .ctlRawPort2.Visible = True
                    Case CConst.TypeAdminSetting.ctlRawPort3
                        .ctlRawPort3.Visible = True
                    Case CConst.TypeAdminSetting.ctlRawPort4
                        .ctlRawPort4.Visible = True
                    Case CConst.TypeAdminSetting.ctlRawPort5
                        .ctlRawPort5.Visible = True
                    Case CConst.TypeAdminSetting.ctlRawPort6
                        .ctlRawPort6.Visible = True
                End Select
            End With

        End Sub

        ''' <summary>
        ''' RAW設定 設定対象へのデータ設定処理
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="objDeviceAdminSetting">機器管理設定情報</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control _
                                            , ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' The write-back covers the panel as a whole and takes no kind. It passes the caller's
            ' setting object straight to the MfpRawSetting's own GUIToObject.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

#End Region

    End Class

End Namespace
