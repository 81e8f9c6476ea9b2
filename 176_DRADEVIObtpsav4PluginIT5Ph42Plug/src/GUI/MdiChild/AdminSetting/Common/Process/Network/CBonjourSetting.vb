' Connects admin-setting enum values to the three Bonjour child controls on an MfpBonjourSetting
' screen, and to the Bonjour fields of a device admin setting object. Each method that takes
' objControl first casts it with GetControlType, so it must be that screen type. GetDisplayData,
' GetDisplayValue, GetControl and VisibleTargetPanel each pick one child with the same Select Case
' on the enum. GetDefaultData reads the passed settings object rather than the screen. InitControl
' sets up the three children with their messages, the screen's ToolTip1 and the parameter info,
' and GUIToObject leaves the copy back to the screen itself.
Namespace GUI.MdiChild.AdminSetting.Common.Process.Network
Public Class CBonjourSetting
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''' <summary>
    ''' コントロールタイプ返却処理
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <returns>各管理者設定画面</returns>
    ''' <remarks></remarks>
    ''' '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting

        ' DirectCast throws InvalidCastException when objControl is not an MfpBonjourSetting or a
        ' subclass of it. A Nothing argument comes back as Nothing, and the caller's first member
        ' access on it then fails.
        Return DirectCast(objControl, Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting)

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

        ' Any enum value outside the three Bonjour cases falls through the Select Case, because it
        ' has no Case Else, so the result stays this empty string.
        Dim strDisplayData As String = ""
        Dim objMfpBonjourSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting
        objMfpBonjourSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                ' This method reads each child with GetValue, while GetDisplayValue reads the same
                ' child with GetText. The two calls give the caller both forms of one listed
                ' setting.
                strDisplayData = objMfpBonjourSetting.ctlBonjourEnable.GetValue()

            Case CConst.TypeAdminSetting.ctlBonjourName
                strDisplayData = objMfpBonjourSetting.ctlBonjourName.GetValue()

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                strDisplayData = objMfpBonjourSetting.ctlWideAreaBonjourSetting.GetValue()


        End Select

        ' Clearing the local only drops this method's reference; the screen and its child controls
        ' are not affected.
        objMfpBonjourSetting = Nothing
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

        ' As in GetDisplayData, an enum value outside the three Bonjour cases returns this empty
        ' string.
        Dim strDisplayValue As String = ""
        Dim objMfpBonjourSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting
        objMfpBonjourSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                strDisplayValue = objMfpBonjourSetting.ctlBonjourEnable.GetText()

            Case CConst.TypeAdminSetting.ctlBonjourName
                strDisplayValue = objMfpBonjourSetting.ctlBonjourName.GetText()

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                strDisplayValue = objMfpBonjourSetting.ctlWideAreaBonjourSetting.GetText()


        End Select

        objMfpBonjourSetting = Nothing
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

        ' Each Bonjour case assigns retControl, and every other value returns early, so the final
        ' Return never sees it unassigned.
        Dim retControl As System.Windows.Forms.Control
        Dim objMfpBonjourSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting
        objMfpBonjourSetting = GetControlType(objControl)

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                retControl = objMfpBonjourSetting.ctlBonjourEnable

            Case CConst.TypeAdminSetting.ctlBonjourName
                retControl = objMfpBonjourSetting.ctlBonjourName

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                retControl = objMfpBonjourSetting.ctlWideAreaBonjourSetting


            ' An enum value that is not a Bonjour item gives Nothing, so callers must check for
            ' Nothing before they use the result.
            Case Else
                objMfpBonjourSetting = Nothing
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

        ' Stays empty for enum values other than the three Bonjour items.
        Dim strDefaultData As String = ""
        Dim objBonjour As DataObjectV613.Device.AdminSetting.Network.CBonjour

        ' The default comes from the passed settings object's NetworkSetting.Bonjour, not from the
        ' controls. A Nothing at any step of that path throws here.
        objBonjour = objOriginalDeviceAdminSetting.NetworkSetting.Bonjour

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                ' The two flag items are converted to text with ToString, while BonjourName is
                ' returned as stored, so a Nothing name gives Nothing rather than an empty string.
                strDefaultData = objBonjour.IsEnable.ToString()

            Case CConst.TypeAdminSetting.ctlBonjourName
                strDefaultData = objBonjour.BonjourName

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                strDefaultData = objBonjour.IsWideAreaBonjourSetting.ToString()


        End Select

        objBonjour = Nothing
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
        Dim objMfpBonjourSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting
        objMfpBonjourSetting = GetControlType(objControl)

        ' Only the matching child has Visible set to True. The other children keep their current
        ' state, and an unknown enum value changes nothing.
        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                objMfpBonjourSetting.ctlBonjourEnable.Visible = True

            Case CConst.TypeAdminSetting.ctlBonjourName
                objMfpBonjourSetting.ctlBonjourName.Visible = True

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                objMfpBonjourSetting.ctlWideAreaBonjourSetting.Visible = True


        End Select

        objMfpBonjourSetting = Nothing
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

        ' The ByRef settings object is passed on to the screen's own GUIToObject, which does the
        ' work of copying control values into it.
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

        Dim objMfpBonjourSetting As Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.MfpBonjourSetting
        objMfpBonjourSetting = GetControlType(objControl)

        ' The enable toggle gets OnMessage and OffMessage as its two state labels. The wide-area
        ' toggle below gets DoUseMessage and DoNotUseMessage instead.
        objMfpBonjourSetting.ctlBonjourEnable.InitControl( _
            objParameterInfo.OnMessage, _
            objParameterInfo.OffMessage, _
            objMfpBonjourSetting.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)

        ' The name field is the only child set up with a definition item from GetDefineItem. It is
        ' set up as a text input and is not read-only.
        objMfpBonjourSetting.ctlBonjourName.InitControl( _
            GetDefineItem(CConst.TypeAdminSetting.ctlBonjourName), _
            UserComponent.PsaInputText.ControlType.Text, _
            objMfpBonjourSetting.ToolTip1, _
            objParameterInfo, _
            CConst.IsReadOnly.No, _
            CConst.DoDispValueOnSpread.Yes)

        ' Like the enable toggle, the wide-area toggle gets no definition item, only the two
        ' messages, the shared tooltip, the parameter info and the spread-display flag.
        objMfpBonjourSetting.ctlWideAreaBonjourSetting.InitControl( _
            objParameterInfo.DoUseMessage, _
            objParameterInfo.DoNotUseMessage, _
            objMfpBonjourSetting.ToolTip1, _
            objParameterInfo, _
            CConst.DoDispValueOnSpread.Yes)


        objMfpBonjourSetting = Nothing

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

        ' Returns the definition item for each of the three Bonjour items. In this class it is
        ' called only for the name field in InitControl.
        Dim objDefineItem As Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter.CDefineItem
        Dim objDefineItemDetailBonjour As Plugin.IT5Ph42Plugin.Define.Objects.DeviceInfoDetail.CBonjour
        ' All three items come from the one Bonjour definition object held on Validater.
        objDefineItemDetailBonjour = Plugin.IT5Ph42Plugin.Define.Validater.DefDeviceInfoDetail_Bonjour

        Select Case enmType

            Case CConst.TypeAdminSetting.ctlBonjourEnable
                objDefineItem = objDefineItemDetailBonjour.Enable

            Case CConst.TypeAdminSetting.ctlBonjourName
                objDefineItem = objDefineItemDetailBonjour.BonjourName

            Case CConst.TypeAdminSetting.ctlWideAreaBonjourSetting
                objDefineItem = objDefineItemDetailBonjour.WideAreaBonjourSetting

            ' Any other enum value gives Nothing instead of a definition item.
            Case Else
                objDefineItemDetailBonjour = Nothing
                Return Nothing

        End Select

        Return objDefineItem

    End Function

End Class
End Namespace
