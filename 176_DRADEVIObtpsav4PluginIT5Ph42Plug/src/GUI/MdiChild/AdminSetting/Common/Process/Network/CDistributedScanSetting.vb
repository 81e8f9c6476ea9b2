' Connects the distributed-scan enable setting to its single toggle control on an
' MfpDistributedScanSetting screen, and to the matching flag under the web-service part of a
' device admin setting object. It follows the same pattern as the Bonjour class, but each Select
' Case has only one real case. Every other enum value gives an empty string, Nothing or no change.
' Each method that takes objControl first casts it through GetControlType. Writing values back is
' left to the screen's own GUIToObject.
Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
Public Class CDistributedScanSetting
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' コントロールタイプ返却処理
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <returns>各管理者設定画面</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting

        ' DirectCast throws InvalidCastException for any control that is not an
        ' MfpDistributedScanSetting. A Nothing argument comes back as Nothing and fails at the
        ' caller's first member access.
        Return DirectCast(objControl, Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting)

    End Function

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' リストアップした設定の表示用データ返却処理
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="enmType">コンボボックス</param>
    ''' <returns>表示用データ</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, _
                                          ByVal enmType As Common.CConst.TypeAdminSetting) As String

        ' Without a Case Else, any enum value other than ctlDistributedScanSettingEnable returns
        ' this empty string.
        Dim strDisplayData As String = ""
        Dim objMfpDistributedScanSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting
        objMfpDistributedScanSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                ' GetValue is used here and GetText in GetDisplayValue, so the two methods return
                ' the two forms of the same toggle.
                strDisplayData = objMfpDistributedScanSetting.ctlDistributedScanSettingEnable.GetValue()

        End Select

        objMfpDistributedScanSetting = Nothing
        Return strDisplayData

    End Function

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' リストアップした設定の表示値返却処理
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="enmType">コンボボックス</param>
    ''' <returns>表示値</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, _
                       ByVal enmType As Common.CConst.TypeAdminSetting) As String

        ' An empty string is returned for every enum value other than the one distributed-scan
        ' item.
        Dim strDisplayValue As String = ""
        Dim objMfpDistributedScanSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting
        objMfpDistributedScanSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                strDisplayValue = objMfpDistributedScanSetting.ctlDistributedScanSettingEnable.GetText()

        End Select

        objMfpDistributedScanSetting = Nothing
        Return strDisplayValue

    End Function

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' 対象のコントロール返却処理
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="enmType">コンボボックス</param>
    ''' <returns>対象のコントロール</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, _
                                      ByVal enmType As Common.CConst.TypeAdminSetting) As System.Windows.Forms.Control

        ' Either the single case assigns retControl or the Case Else returns early, so the final
        ' Return never sees it unassigned.
        Dim retControl As System.Windows.Forms.Control
        Dim objMfpDistributedScanSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting
        objMfpDistributedScanSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                retControl = objMfpDistributedScanSetting.ctlDistributedScanSettingEnable

            ' Every enum value except the distributed-scan enable item gives Nothing, so callers
            ' must check for Nothing.
            Case Else
                objMfpDistributedScanSetting = Nothing
                Return Nothing

        End Select

        Return retControl

    End Function

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' デフォルト値返却処理
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">オリジナル機器管理者設定</param>
    ''' <param name="enmType">コンボボックス</param>
    ''' <param name="objControl">コントロール</param>
    ''' <returns>デフォルト値</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting, _
                                      ByVal enmType As Common.CConst.TypeAdminSetting, _
                                      ByVal objControl As System.Windows.Forms.Control) As String

        ' Stays empty for any enum value other than the distributed-scan enable item.
        Dim strDefaultData As String = ""
        Dim objDistributedScanSetting As DataObjectV613.Device.AdminSetting.Network.Parameter.CDistributedScanSetting

        ' The value is reached through NetworkSetting.WebService.DistributedScanSetting on the
        ' passed settings object. A Nothing at any of those steps throws here, and the screen
        ' itself is not read.
        objDistributedScanSetting = objOriginalDeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                ' CStr converts the IsEnable flag to text; the Bonjour class uses ToString for the
                ' same purpose.
                strDefaultData = CStr(objDistributedScanSetting.IsEnable)

        End Select

        objDistributedScanSetting = Nothing
        Return strDefaultData

    End Function

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' 設定項目を表示する
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="enmType">コンボボックス</param>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, _
                                         ByVal enmType As Common.CConst.TypeAdminSetting)
        Dim objMfpDistributedScanSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting
        objMfpDistributedScanSetting = GetControlType(objControl)

        ' Only the one toggle can be made visible. For any other enum value the screen is left as
        ' it is.
        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                objMfpDistributedScanSetting.ctlDistributedScanSettingEnable.Visible = True

        End Select

        objMfpDistributedScanSetting = Nothing
    End Sub

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' Ｇ＞Ｏ処理
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="objDeviceAdminSetting">機器管理者設定オブジェクト</param>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)

        ' Passes the ByRef settings object to the screen's GUIToObject, which copies the toggle's
        ' state into it.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

    End Sub

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' コントロール初期処理
    ''' </summary>
    ''' <param name="objControl">コントロール</param>
    ''' <param name="objParameterInfo">パラメタ情報</param>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo)

        Dim objMfpDistributedScanSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpDistributedScanSetting
        objMfpDistributedScanSetting = GetControlType(objControl)

        ' The toggle gets DoUseMessage and DoNotUseMessage as its two state labels, along with the
        ' screen's ToolTip1. No definition item is passed to it.
        objMfpDistributedScanSetting.ctlDistributedScanSettingEnable.InitControl( _
            objParameterInfo.DoUseMessage, _
            objParameterInfo.DoNotUseMessage, _
            objMfpDistributedScanSetting.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)


        objMfpDistributedScanSetting = Nothing

    End Sub

    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' DefineItem返却処理
    ''' </summary>
    ''' <param name="enmType">コンボボックス</param>
    ''' <returns>DefineItem</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function GetDefineItem(ByVal enmType As Common.CConst.TypeAdminSetting) As Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter.CDefineItem

        ' Reads the Enable definition straight from
        ' DefDeviceInfoDetail_WebService.DistributedScanSetting on Validater, without the local
        ' holder the Bonjour version uses.
        Dim objDefineItem As Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter.CDefineItem

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlDistributedScanSettingEnable
                objDefineItem = Plugin.IT5Ph42Plugin.Define.Validater.DefDeviceInfoDetail_WebService.DistributedScanSetting.Enable

            ' Any enum value other than the distributed-scan enable item returns Nothing.
            Case Else
                Return Nothing

        End Select

        Return objDefineItem

    End Function

End Class
End Namespace
