' Shared helpers that let the admin-setting screen work with the print service panel through a
' plain Windows Forms Control. Each public method first casts that control to
' MfpPrintServiceSetting, then uses the TypeAdminSetting value passed in to pick one of four child
' controls: the enable switch, printer name, place name or printer info. InitControl wires each
' child to the panel's shared ToolTip1 and the parameter info; the three text fields also get a
' definition item from the validator's web-service print service definitions. GetDisplayData and
' GetDisplayValue read a child's stored value or shown text, GetDefaultData reads the same field
' from the original device setting, and GUIToObject hands the panel's contents back to the setting
' object. The class keeps no state of its own, so every call works only on the objects passed in.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

    ''' <summary>
    ''' 印刷サービス設定 画面コントロール制御クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintServiceSetting

#Region "Private Method"

        ''' <summary>
        ''' 印刷サービス設定 GUI画面コントロールCast
        ''' </summary>
        ''' <returns>印刷サービス設定 GUI画面キャストコントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpPrintServiceSetting

            ' CType is a checked cast. A control of any other type raises InvalidCastException
            ' here. Nothing comes back as Nothing, and each caller's With block then fails on its
            ' first member access with a NullReferenceException.
            Return CType(objControl, Global.DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Network.MfpPrintServiceSetting)

        End Function

        ''' <summary>
        ''' 印刷サービス設定 初期化処理
        ''' </summary>
        ''' <param name="objControl">初期化対象コントロール</param>
        ''' <param name="objParameterInfo">項目定義情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control _
                                    , ByVal objParameterInfo As CParameterInfo)
            ' The enable switch is the only child built from the parameter info's ManageOnMessage
            ' and ManageOffMessage labels rather than from a definition item. The other three are
            ' Normal, editable controls whose definition item comes from GetDefineItem. All four
            ' show their value on the spread.
            With GetControlType(objControl)

                '【印刷サービス設定】有効
                .ctlPrintServiceEnable.InitControl( _
                            objParameterInfo.ManageOnMessage _
                            , objParameterInfo.ManageOffMessage _
                            , .ToolTip1 _
                            , objParameterInfo _
                            , CConst.DoDispValueOnSpread.Yes)

                '【印刷サービス設定】プリンタ名称
                .ctlPrintServicePrinterName.InitControl( _
                            GetDefineItem(CConst.TypeAdminSetting.ctlPrintServicePrinterName) _
                            , Common.GUI.CDefine.ControlType.Normal _
                            , .ToolTip1 _
                            , objParameterInfo _
                            , CConst.IsReadOnly.No _
                            , CConst.DoDispValueOnSpread.Yes)

                '【印刷サービス設定】プレイス名称
                .ctlPrintServicePlaceName.InitControl( _
                            GetDefineItem(CConst.TypeAdminSetting.ctlPrintServicePlaceName) _
                            , Common.GUI.CDefine.ControlType.Normal _
                            , .ToolTip1 _
                            , objParameterInfo _
                            , CConst.IsReadOnly.No _
                            , CConst.DoDispValueOnSpread.Yes)

                '【印刷サービス設定】プリンタ情報
                .ctlPrintServicePrinterInfo.InitControl( _
                            GetDefineItem(CConst.TypeAdminSetting.ctlPrintServicePrinterInfo) _
                            , Common.GUI.CDefine.ControlType.Normal _
                            , .ToolTip1 _
                            , objParameterInfo _
                            , CConst.IsReadOnly.No _
                            , CConst.DoDispValueOnSpread.Yes)

            End With

        End Sub

        ''' <summary>
        ''' 印刷サービス設定 項目定義情報取得
        ''' </summary>
        ''' <param name="enmType">処理対象種別</param>
        ''' <returns>項目定義情報</returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' All print service definition items live under the web-service PrintService branch of
            ' the validator definitions. A new print service field therefore needs a case here as
            ' well as a matching child control and a case in each dispatch below.
            With Define.Validater.DefDeviceInfoDetail_WebService.PrintService

                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        Return .Enable
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        Return .PrinterName
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        Return .PlaceName
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        Return .PrinterInfo
                    ' Any kind outside the four print service kinds gets Nothing here. If
                    ' InitControl asked for such a kind, Nothing would be what it passes on to the
                    ' child control as the definition item.
                    Case Else
                        Return Nothing
                End Select

            End With

        End Function

#End Region

#Region "Public Method"

        ''' <summary>
        ''' 印刷サービス設定 画面データ取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">処理対象種別</param>
        ''' <returns>選択値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            ' GetValue returns the child's stored value, unlike the GetText used by
            ' GetDisplayValue. For example, ctlPrintServicePlaceName gives
            ' ctlPrintServicePlaceName.GetValue(). A kind with no case here, such as a RAW port
            ' kind, leaves strData at the empty string rather than failing.
            With GetControlType(objControl)

                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        strData = .ctlPrintServiceEnable.GetValue()
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        strData = .ctlPrintServicePrinterName.GetValue()
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        strData = .ctlPrintServicePlaceName.GetValue()
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        strData = .ctlPrintServicePrinterInfo.GetValue()
                End Select
            End With

            'Return Value
            Return strData

        End Function

        ''' <summary>
        ''' 印刷サービス設定 表示値取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">処理対象種別</param>
        ''' <returns>選択文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            ' This uses the same dispatch as GetDisplayData but calls GetText, so the result is
            ' the text the child shows rather than its stored value. A kind with no case gives the
            ' empty string.
            With GetControlType(objControl)

                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        strData = .ctlPrintServiceEnable.GetText()
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        strData = .ctlPrintServicePrinterName.GetText()
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        strData = .ctlPrintServicePlaceName.GetText()
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        strData = .ctlPrintServicePrinterInfo.GetText()
                End Select
            End With

            'Return Value
            Return strData

        End Function

        ''' <summary>
        ''' 印刷サービス設定 コントロール取得
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">処理対象種別</param>
        ''' <returns>対象コントロール</returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control _
                                              , ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control
            'データ取得処理
            '--- Setting
            With GetControlType(objControl)
                ' This returns the child control itself, not its value. An unknown kind yields
                ' Nothing, so a caller has to check the result before using it.
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        Return .ctlPrintServiceEnable
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        Return .ctlPrintServicePrinterName
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        Return .ctlPrintServicePlaceName
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        Return .ctlPrintServicePrinterInfo
                    Case Else
                        Return Nothing
                End Select

            End With

        End Function

        ''' <summary>
        ''' 印刷サービス設定 比較元データ取得
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">機器管理設定情報(比較元データ)</param>
        ''' <param name="enmType">処理対象種別</param>
        ''' <param name="objControl">コントロール情報</param>
        ''' <returns>選択値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting _
                                , ByVal enmType As CConst.TypeAdminSetting _
                                , ByVal objControl As Windows.Forms.Control) As String
            'データ取得処理
            '--- Setting
            Dim strData As String = ""

            ' This reads from the original device setting passed in, not from the screen, giving
            ' the baseline for the same kind that GetDisplayData reads from the panel. A missing
            ' NetworkSetting, WebService or PrintService object makes this line throw a
            ' NullReferenceException. An unknown kind leaves the empty string.
            With objOriginalDeviceAdminSetting.NetworkSetting.WebService.PrintService

                '【印刷サービス設定】
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        strData = .IsEnable
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        strData = .PrinterName
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        strData = .PlaceName
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        strData = .PrinterInfo
                End Select

            End With

            'Return Value
            Return strData

        End Function

        ''' <summary>
        ''' 印刷サービス設定 パネル表示処理
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="enmType">処理対象</param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control _
                                                  , ByVal enmType As CConst.TypeAdminSetting)


            ' This only ever sets Visible to True and never hides a child. Calling it for several
            ' kinds in turn therefore leaves all of them shown.
            With GetControlType(objControl)
                '印刷サービス
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlPrintServiceEnable
                        .ctlPrintServiceEnable.Visible = True
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterName
                        .ctlPrintServicePrinterName.Visible = True
                    Case CConst.TypeAdminSetting.ctlPrintServicePlaceName
                        .ctlPrintServicePlaceName.Visible = True
                    Case CConst.TypeAdminSetting.ctlPrintServicePrinterInfo
                        .ctlPrintServicePrinterInfo.Visible = True
                End Select
            End With

        End Sub

        ''' <summary>
        ''' 印刷サービス設定 設定対象へのデータ設定処理
        ''' </summary>
        ''' <param name="objControl">操作対象コントロール</param>
        ''' <param name="objDeviceAdminSetting">機器管理設定情報</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control _
                                            , ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' No kind is taken here. The whole write-back into the setting object is left to the
            ' panel's own GUIToObject, which receives the same setting object the caller passed.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

#End Region

    End Class

End Namespace
