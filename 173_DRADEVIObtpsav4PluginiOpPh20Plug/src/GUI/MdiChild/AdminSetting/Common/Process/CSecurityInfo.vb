' Offers the same shared methods as the other panel processes, but for a MfpSecurityInfo panel,
' and every Select Case in it has no cases. For any enum value the getters therefore return "" or
' Nothing, VisibleTargetPanel and InitControl only cast the control, and GUIToObject leaves the
' settings object as it was. The casts still run, so passing a control of another type throws even
' though nothing else happens.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
''' <summary>
''' セキュリティー機能のデータの操作を行います。
''' </summary>
Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CSecurityInfo

#Region "Function"
        ''' <summary>
        ''' パネルタイプを取得します。
        ''' </summary>
        ''' <param name="objControl">オブジェクト</param>
        ''' <returns>パネルタイプ</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As UserControl.MfpSecurityInfo
            ' DirectCast throws InvalidCastException for any control that is not a
            ' MfpSecurityInfo; Nothing passes through unchanged.
            Return DirectCast(objControl, UserControl.MfpSecurityInfo)
        End Function
#End Region

#Region "表示用データ取得関連"

        ''' <summary>
        ''' パネル下層にセットしているWSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strRtn As String = ""
            Dim mfpControl As UserControl.MfpSecurityInfo = GetControlType(objControl)

            ' With no cases, strRtn keeps "" whatever enmType is.
            Select Case enmType
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' パネル表示用WSデータを取得します
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strRtn As String = ""
            Dim mfpControl As UserControl.MfpSecurityInfo = GetControlType(objControl)

            ' Same as GetDisplayData: the result is "" for every enum value.
            Select Case enmType
            End Select

            mfpControl = Nothing
            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルコントロールを返します。
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfpControl As UserControl.MfpSecurityInfo = GetControlType(objControl)

            ' Every enum value reaches Case Else, so this always returns Nothing and callers have
            ' to handle that.
            Select Case enmType

                Case Else
                    objMfpControl = Nothing
                    Return Nothing
            End Select
        End Function
#End Region

#Region "初期表示セット"

        ''' <summary>
        ''' 対象項目の初期値を取得します。
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            ' Reads nothing from objOriginalDeviceAdminSetting, so the default is "" for every
            ' item, the same value GetDisplayData returns.
            Dim strRtn As String = ""

            Return strRtn
        End Function

        ''' <summary>
        ''' 対象項目のパネルを表示します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' The cast still checks the control type, but with no cases nothing is made visible.
            Dim objMfpControl As UserControl.MfpSecurityInfo = GetControlType(objControl)

            Select Case enmType
            End Select
            objMfpControl = Nothing
        End Sub
#End Region

#Region "WSデータセット"

        ''' <summary>
        ''' 入力された情報をプロパティにセットします。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objDeviceAdminSetting">画面のプロパティを更新するオブジェクト</param>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

        End Sub
#End Region

#Region "初期化"
        ''' <summary>
        ''' コントロールを初期化します。
        ''' </summary>
        ''' <param name="objControl">GUI</param>
        ''' <param name="objParameterInfo">パラメータ情報オブジェクト</param>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' Only the cast happens, so a wrong control type still throws here; no child control
            ' is set up.
            Dim objMfpControl As UserControl.MfpSecurityInfo = GetControlType(objControl)

            objMfpControl = Nothing
        End Sub
#End Region

#Region "初期表示時"
        ''' <summary>
        ''' 規約項目定義要素取得
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

            ' Every enum value falls through to the Return Nothing below.
            Select Case enmType
            End Select

            Return Nothing
        End Function
#End Region

    End Class

End Namespace
