' Gives the network information panel, cast to MfpNetworkInfo, the same Shared method names as the
' other admin setting panels, keyed by CConst.TypeAdminSetting. Each Select Case on enmType has no
' cases, so every item type yields an empty string from the display and default getters, Nothing
' from GetControl and no change from VisibleTargetPanel. GetDisplayData, GetDisplayValue,
' GetControl, VisibleTargetPanel and InitControl still cast their control first, so a control of
' another type throws even though nothing is read. GUIToObject writes nothing back to the settings
' object.
Namespace GUI.MdiChild.AdminSetting.Common.Process

#Region "ファイル情報"
'/*************************************************************************
' *
' * プロジェクト	: bt-psa
' * プログラム名	: CNetworkInfo.vb
' *
' * 機能・仕様     : ネットワーク情報設定クラス
' *
' * 更新履歴		: 2010.09.08 初版作成
' *
' ************************************************************************/
#End Region


''' <summary>
''' No fields and only Shared members, so results depend only on the arguments passed in.
''' </summary>
Public Class CNetworkInfo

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
        ' The cast is the only effect of this method: with no cases, strReturn stays empty for
        ' every enmType, so a wrong control type throws while a correct one always gives an empty
        ' string.
        Dim objTarget As MfpNetworkInfo = GetControlType(objControl)

        Select Case enmType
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
        ' Same as GetDisplayData: only the cast can fail, and the result is empty for every item
        ' type.
        Dim objTarget As MfpNetworkInfo = GetControlType(objControl)

        Select Case enmType
        End Select

        objTarget = Nothing
        Return strReturn
    End Function
#End Region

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
        ' Always returns Nothing, but still throws first when objControl is not an MfpNetworkInfo.
        Dim objTarget As MfpNetworkInfo = GetControlType(objControl)

        Select Case enmType
        End Select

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
        ' No case reads this object and objControl is never cast here, so even a Nothing argument
        ' or a control of another type gives an empty string without throwing.
        Dim objOriginalData As v4.DataObjectV41.Device.CDeviceAdminSetting = objOriginalDeviceAdminSetting

        Select Case enmType
        End Select

        objOriginalData = Nothing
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
        ' Makes nothing visible for any enmType; the cast is the only effect.
        Dim objTarget As MfpNetworkInfo = GetControlType(objControl)

        Select Case enmType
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
        ' Only casts the control; no child control is set up and objParameterInfo is not read.
        Dim objTarget As MfpNetworkInfo = GetControlType(objControl)

        objTarget = Nothing
    End Sub
#End Region

#Region "親パネルからコントロールタイプを取得する"
    '-------------------------------------------------------------------------------
    ' 機能: 親パネルからコントロールタイプを取得する
    '  引数: ARG1 - IN: 操作対象のコントロール
    '  戻値: 正常時=MfpNetworkInfo、異常時=例外
    '-------------------------------------------------------------------------------
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkInfo
        ' Direct cast with no type test: another control type throws InvalidCastException, and
        ' Nothing comes back as Nothing.
        Return CType(objControl, MfpNetworkInfo)
    End Function
#End Region

#Region "Defineおよび機種依存情報取得"
    '-------------------------------------------------------------------------------
    ' 機能: Definition情報の取得
    '  引数: ARG1 - IN: 取得対象項目のコントロールタイプ
    '  戻値: 定義情報CDefineItem/失敗時=Nothing
    '-------------------------------------------------------------------------------
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
        Select Case enmType
        End Select

        Return Nothing
    End Function
#End Region

End Class
End Namespace
