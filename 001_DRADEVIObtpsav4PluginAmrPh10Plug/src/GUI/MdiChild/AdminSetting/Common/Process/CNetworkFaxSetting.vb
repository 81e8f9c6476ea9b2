' Connects the network fax panel, cast to MfpNetworkFaxSetting, to the admin setting screen for
' its single item, ctlNetworkFax. The public methods that take a control cast it through
' GetControlType and compare enmType with that one item; any other type gives an empty string,
' Nothing or no action. GetDefaultData reads the original value from the NetworkFaxPermanentInf
' part of the device's permanent settings, and GUIToObject leaves the copying back to the panel's
' own GUIToObject.
Namespace GUI.MdiChild.AdminSetting.Common.Process

#Region "ファイル情報"
'/*************************************************************************
' *
' * プロジェクト	: bt-psa
' * プログラム名	: CNetworkFaxSetting.vb
' *
' * 機能・仕様     : ネットワークファックス設定クラス
' *
' * 更新履歴		: 2010.09.08 初版作成
' *
' ************************************************************************/
#End Region


''' <summary>
''' All members are Shared and the class holds no fields, so each call works only on the control and
''' settings object passed to it.
''' </summary>
Public Class CNetworkFaxSetting

#Region "取得"
    '-------------------------------------------------------------------------------
    ' 機能: コントロールの取得
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: ProjectData.UserInputControls.Common.PsaControlBase派生コントロール/失敗=Nothing
    '-------------------------------------------------------------------------------
    Public Shared Function GetControl(ByVal objControl As Control, _
                                      ByVal enmType As CConst.TypeAdminSetting _
                                     ) As Control
        ' The cast runs before enmType is checked, so a control of another type throws even when
        ' the requested item is not ctlNetworkFax.
        Dim objTarget As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                Return objTarget.ctlNetworkFax
        End Select

        ' Reached for every item type other than ctlNetworkFax, which returns its child control
        ' before this point.
        objTarget = Nothing
        Return Nothing
    End Function
#End Region

#Region "デフォルトデータ取得"
    '-------------------------------------------------------------------------------
    ' 機能: デフォルトデータの取得
    '  引数: ARG1 - IN: 元情報
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As v4.DataObjectV41.Device.CDeviceAdminSetting, _
                                          ByVal enmType As CConst.TypeAdminSetting, _
                                          ByVal objControl As Control _
                                         ) As String
        Dim strReturn As String = ""
        ' A Nothing settings object or a missing PermanentSetting throws here, before enmType is
        ' compared.
        Dim objNetworkFax As v4.DataObjectV41.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf = objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                ' TypeInfo is the default for the single item; any other item type keeps the empty
                ' string.
                strReturn = objNetworkFax.NetworkFaxSetting.TypeInfo
        End Select

        objNetworkFax = Nothing
        Return strReturn
    End Function
#End Region

#Region "Defineおよび機種依存情報取得"
    '-------------------------------------------------------------------------------
    ' 機能: Definition情報の取得
    '  引数: ARG1 - IN: 取得対象項目のコントロールタイプ
    '  戻値: 定義情報CDefineItem/失敗時=Nothing
    '-------------------------------------------------------------------------------
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Return Nothing
    End Function
#End Region

#Region "表示データ取得"
    '-------------------------------------------------------------------------------
    ' 機能: 表示データの取得(表示値以外)
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDisplayData(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting _
                                         ) As String
        Dim strReturn As String = ""
        Dim objTarget As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                ' Reads the control's GetValue, while GetDisplayValue reads GetText from the same
                ' control; other item types give an empty string.
                strReturn = objTarget.ctlNetworkFax.GetValue
        End Select

        objTarget = Nothing
        Return strReturn
    End Function
#End Region

#Region "表示値取得"
    '-------------------------------------------------------------------------------
    ' 機能: 表示値の取得
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: 正常時=表示値、異常時=""
    '-------------------------------------------------------------------------------
    Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                           ByVal enmType As CConst.TypeAdminSetting _
                                          ) As String
        Dim strReturn As String = ""
        Dim objTarget As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                strReturn = objTarget.ctlNetworkFax.GetText
        End Select

        objTarget = Nothing
        Return strReturn
    End Function
#End Region

#Region "対象パネルの表示"
    '-------------------------------------------------------------------------------
    ' 機能: 対象パネルの表示
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN: コントロールタイプ
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, _
                                         ByVal enmType As CConst.TypeAdminSetting _
                                        )
        Dim objTarget As MfpNetworkFaxSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlNetworkFax
                ' Only makes the item visible; nothing here hides it, and any other item type
                ' changes nothing.
                objTarget.ctlNetworkFax.Visible = True
        End Select

        objTarget = Nothing
    End Sub
#End Region

#Region "画面からオブジェクトにセット"
    '-------------------------------------------------------------------------------
    ' 機能: 画面からオブジェクトにセット
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG2 - IN/OUT: 管理者設定情報
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As v4.DataObjectV41.Device.CDeviceAdminSetting)
        ' This class adds no mapping of its own; the cast panel's GUIToObject does all the copying
        ' into objDeviceAdminSetting.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub
#End Region

#Region "コントロールの初期化"
    '-------------------------------------------------------------------------------
    ' 機能: コントロールの初期化
    '  引数: ARG1 - IN: 操作対象のコントロール
    '      : ARG1 - IN: パラメータ情報
    '  戻値: なし
    '-------------------------------------------------------------------------------
    Public Shared Sub InitControl(ByVal objControl As Control, _
                                  ByVal objParameterInfo As CParameterInfo _
                                 )
    End Sub
#End Region

#Region "親パネルからコントロールタイプを取得する"
    '-------------------------------------------------------------------------------
    ' 機能: 親パネルからコントロールタイプを取得する
    '  引数: ARG1 - IN: 操作対象のコントロール
    '  戻値: 正常時=MfpNetworkFaxSetting、異常時=例外
    '-------------------------------------------------------------------------------
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkFaxSetting
        ' Direct cast with no type test: another control type throws InvalidCastException, and
        ' Nothing comes back as Nothing.
        Return CType(objControl, MfpNetworkFaxSetting)
    End Function
#End Region

End Class

End Namespace
