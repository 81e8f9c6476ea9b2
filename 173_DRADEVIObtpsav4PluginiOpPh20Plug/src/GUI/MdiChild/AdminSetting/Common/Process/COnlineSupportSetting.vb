' Two static adapter classes let admin-setting screens handle a setting panel through a generic
' Control and a TypeAdminSetting value. The first class maps six values onto the six input fields
' of an MfpOnlineSupportSetting panel: site name, site info, product URL, corporate URL, supply
' info and online URL. The second keeps the same method set for an MfpPawerManageInfo panel but
' handles no value at all. Every method that takes a control first casts it through its class's
' GetControlType. InitControl binds each field to a definition item from GetDefineItem.
' GetDefaultData reads starting values from a CDeviceAdminSetting, the GetDisplay methods read the
' fields back, and GUIToObject hands writing back to the panel.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.Common.Const
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent.PsaInputText


Namespace GUI.MdiChild.AdminSetting.Common.Process

#Region "オンラインサポート設定"
    ''' <summary>
    ''' オンラインサポート設定のプロパティ設定をするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COnlineSupportSetting

        ''' <summary>
        ''' objControlをMfpOnlineSupportSettingのTypeにキャストする
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function GetControlType _
        (ByVal objControl As System.Windows.Forms.Control) As MfpOnlineSupportSetting
            ' CType throws InvalidCastException when the control is not an
            ' MfpOnlineSupportSetting. A Nothing argument passes through as Nothing, so every
            ' caller then fails with NullReferenceException at its first field access.
            Return CType(objControl, MfpOnlineSupportSetting)
        End Function

        ''' <summary>
        ''' 指定された区分に設定されているデータを返す
        ''' </summary>
        ''' <param name="enmType">区分</param>
        ''' <returns>指定区分に設定されているデータを返す</returns>
        ''' <remarks>指定された特定区分のデータを取得する</remarks>
        Public Overloads Shared Function GetDisplayData _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As String
            ' Any enum value other than the six cases leaves this empty string as the result,
            ' because the Select has no Case Else.
            Dim strDispData As String = ""
            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)
            ' This method reads each field through GetValue, while GetDisplayValue reads the same
            ' fields through GetText. Apart from that, both use the same enum-to-field mapping, so
            ' a new field must be added to both.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSiteName
                    strDispData = objCtl.ctlSiteName.GetValue()
                Case CConst.TypeAdminSetting.ctlSiteInfo
                    strDispData = objCtl.ctlSiteInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlProductURL
                    strDispData = objCtl.ctlProductURL.GetValue()
                Case CConst.TypeAdminSetting.ctlCorpURL
                    strDispData = objCtl.ctlCorpURL.GetValue()
                Case CConst.TypeAdminSetting.ctlSupplyInfo
                    strDispData = objCtl.ctlSupplyInfo.GetValue()
                Case CConst.TypeAdminSetting.ctlOnlineURL
                    strDispData = objCtl.ctlOnlineURL.GetValue()
            End Select

            ' Clearing the local reference only drops this method's copy; the panel and its fields
            ' stay untouched and still belong to the caller.
            objCtl = Nothing

            Return strDispData

        End Function

        ''' <summary>
        ''' 指定された区分に設定されているデータを返す
        ''' </summary>
        ''' <param name="enmType">区分</param>
        ''' <returns>指定区分に設定されているデータを返す</returns>
        ''' <remarks>指定された特定区分のデータを取得する</remarks>
        Public Overloads Shared Function GetDisplayValue _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As String
            ' As in GetDisplayData, any enum value outside the six cases returns this empty
            ' string.
            Dim strDispData As String = ""
            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)
            ' For example, ctlCorpURL returns ctlCorpURL.GetText(), not the GetValue() result that
            ' GetDisplayData would return for the same value.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSiteName
                    strDispData = objCtl.ctlSiteName.GetText()
                Case CConst.TypeAdminSetting.ctlSiteInfo
                    strDispData = objCtl.ctlSiteInfo.GetText()
                Case CConst.TypeAdminSetting.ctlProductURL
                    strDispData = objCtl.ctlProductURL.GetText()
                Case CConst.TypeAdminSetting.ctlCorpURL
                    strDispData = objCtl.ctlCorpURL.GetText()
                Case CConst.TypeAdminSetting.ctlSupplyInfo
                    strDispData = objCtl.ctlSupplyInfo.GetText()
                Case CConst.TypeAdminSetting.ctlOnlineURL
                    strDispData = objCtl.ctlOnlineURL.GetText()
            End Select

            ' Only the local reference is cleared; the panel itself is not changed.
            objCtl = Nothing

            Return strDispData

        End Function

        ''' <summary>
        ''' 指定されたコントロールを返す
        ''' </summary>
        ''' <param name="enmType">コントロール名</param>
        ''' <returns>指定されたコントロールを返す</returns>
        ''' <remarks>指定されたコントロールを返す</remarks>
        Public Overloads Shared Function GetControl _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            Dim strDispData As String = ""
            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)
            ' Each handled value returns the field itself, typed as a plain Control. Callers that
            ' need field-specific members must cast it again.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSiteName
                    Return (objCtl.ctlSiteName)
                Case CConst.TypeAdminSetting.ctlSiteInfo
                    Return (objCtl.ctlSiteInfo)
                Case CConst.TypeAdminSetting.ctlProductURL
                    Return (objCtl.ctlProductURL)
                Case CConst.TypeAdminSetting.ctlCorpURL
                    Return (objCtl.ctlCorpURL)
                Case CConst.TypeAdminSetting.ctlSupplyInfo
                    Return (objCtl.ctlSupplyInfo)
                Case CConst.TypeAdminSetting.ctlOnlineURL
                    Return (objCtl.ctlOnlineURL)
                ' Unhandled values return Nothing, so callers must test the result before using
                ' it.
                Case Else
                    objCtl = Nothing
                    Return Nothing
            End Select

        End Function


        ''' <summary>
        ''' 機器管理者設定から初期値を取得する
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">取得してきた値を持つオブジェクト</param>
        ''' <param name="enmType">取得する区分</param>
        ''' <returns>機器管理者設定から取得した値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDefaultData _
        (ByVal objOriginalDeviceAdminSetting _
            As DataObjectV34.Device.CDeviceAdminSetting, _
         ByVal enmType As CConst.TypeAdminSetting, _
         ByVal objControl As System.Windows.Forms.Control) As String
            ' The empty string is the result for any value that has no case below.
            Dim strData As String = ""
            ' Values come from the nested DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
            ' object, so a Nothing at any level of that chain raises NullReferenceException. The
            ' panel argument is not read here.
            With objOriginalDeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact
                ' The enum names do not match the property names one to one. ctlSiteInfo reads
                ' Info, ctlProductURL reads ProductHelpUrl and ctlOnlineURL reads OnlineHelpUrl,
                ' so check this table rather than the names when adding fields.
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSiteName
                        ' For example, enmType = ctlSiteName returns GeneralContact.SiteName
                        ' exactly as stored, with no trimming or validation.
                        strData = .SiteName

                    Case CConst.TypeAdminSetting.ctlSiteInfo
                        strData = .Info

                    Case CConst.TypeAdminSetting.ctlProductURL
                        strData = .ProductHelpUrl

                    Case CConst.TypeAdminSetting.ctlCorpURL
                        strData = .CorpUrl

                    Case CConst.TypeAdminSetting.ctlSupplyInfo
                        strData = .SupplyInfo

                    Case CConst.TypeAdminSetting.ctlOnlineURL
                        strData = .OnlineHelpUrl

                End Select
            End With

            Return strData

        End Function


        ''' <summary>
        ''' 指定された区分を表示する
        ''' </summary>
        ''' <param name="enmType">表示するコントロールの区分</param>
        ''' <remarks>指定されたコントロールの表示をする</remarks>
        Public Overloads Shared Sub VisibleTargetPanel _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting)
            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)
            ' Only the chosen field is made visible, and no field is ever hidden here. Calling
            ' this for several values leaves all of them shown, and an unhandled value changes
            ' nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSiteName
                    objCtl.ctlSiteName.Visible = True

                Case CConst.TypeAdminSetting.ctlSiteInfo
                    objCtl.ctlSiteInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlProductURL
                    objCtl.ctlProductURL.Visible = True

                Case CConst.TypeAdminSetting.ctlCorpURL
                    objCtl.ctlCorpURL.Visible = True

                Case CConst.TypeAdminSetting.ctlSupplyInfo
                    objCtl.ctlSupplyInfo.Visible = True

                Case CConst.TypeAdminSetting.ctlOnlineURL
                    objCtl.ctlOnlineURL.Visible = True
            End Select

            ' Dropping the local reference does not undo the visibility change made on the
            ' caller's panel.
            objCtl = Nothing

        End Sub


        ''' <summary>
        ''' 入力されたデータを Object に追加する
        ''' </summary>
        ''' <param name="objDeviceAdminSetting">機器管理者設定オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByRef objDeviceAdminSetting _
            As DataObjectV34.Device.CDeviceAdminSetting)
            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)

            ' This class does no field mapping of its own when writing back; the panel's own
            ' GUIToObject decides what is written into the setting object.
            objCtl.GUIToObject(objDeviceAdminSetting)
            objCtl = Nothing
        End Sub

        ''' <summary>
        ''' コントロールの初期化処理
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal objParameterInfo As CParameterInfo)

            Dim objCtl As MfpOnlineSupportSetting
            objCtl = GetControlType(objControl)

            ' All six fields get identical options: text input, the panel's shared ToolTip1, the
            ' same parameter info, editable, and value shown on the spread. Only the definition
            ' item differs, so a change to any shared option must be repeated for each field.
            With objCtl
                ' Each field's definition item comes from GetDefineItem using the same enum value
                ' that the other methods use to find that field.
                .ctlSiteName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteName), _
                                         ControlType.TypeText, _
                                         .ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)

                .ctlSiteInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteInfo), _
                                         ControlType.TypeText, _
                                         .ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)

                .ctlProductURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProductURL), _
                                           ControlType.TypeText, _
                                           .ToolTip1, _
                                           objParameterInfo, _
                                           CConst.IsReadOnly.No, _
                                           CConst.DoDispValueOnSpread.Yes)

                .ctlCorpURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCorpURL), _
                                        ControlType.TypeText, _
                                        .ToolTip1, _
                                        objParameterInfo, _
                                        CConst.IsReadOnly.No, _
                                        CConst.DoDispValueOnSpread.Yes)

                .ctlSupplyInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSupplyInfo), _
                                        ControlType.TypeText, _
                                        .ToolTip1, _
                                        objParameterInfo, _
                                        CConst.IsReadOnly.No, _
                                        CConst.DoDispValueOnSpread.Yes)

                .ctlOnlineURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlOnlineURL), _
                                        ControlType.TypeText, _
                                        .ToolTip1, _
                                        objParameterInfo, _
                                        CConst.IsReadOnly.No, _
                                        CConst.DoDispValueOnSpread.Yes)
            End With

            ' The fields keep their configuration after this; only the local variable is cleared.
            objCtl = Nothing

        End Sub

        ''' <summary>
        ''' 項目区分から、定義クラスを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function GetDefineItem _
        (ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' The definitions come from the GeneralContact group of the validation definitions and
            ' use the same member names that GetDefaultData reads from the data object. This keeps
            ' each field's rules and starting value tied to one property.
            With Define.Validater.DefDeviceInfoDetail_System.GeneralContact
                Select Case enmType
                    Case CConst.TypeAdminSetting.ctlSiteName
                        Return .SiteName

                    Case CConst.TypeAdminSetting.ctlSiteInfo
                        Return .Info

                    Case CConst.TypeAdminSetting.ctlProductURL
                        Return .ProductHelpUrl

                    Case CConst.TypeAdminSetting.ctlCorpURL
                        Return .CorpUrl

                    Case CConst.TypeAdminSetting.ctlSupplyInfo
                        ' The parentheses around the returned member do not change the value; it
                        ' is returned like the cases above.
                        Return (.SupplyInfo)

                    Case CConst.TypeAdminSetting.ctlOnlineURL
                        Return (.OnlineHelpUrl)

                End Select
            End With

            ' Values without a case fall out of the Select and return Nothing. InitControl passes
            ' only the six handled values, so it never receives Nothing from here.
            Return Nothing

        End Function

    End Class

#End Region

#Region "電源管理"

    ''' <summary>
    ''' 電源管理情報のプロパティ設定をするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPawerManageInfo

        ''' <summary>
        ''' The cast works like the online support version: a control of another type throws
        ''' InvalidCastException.
        ''' </summary>
        Private Overloads Shared Function GetControlType _
        (ByVal objControl As System.Windows.Forms.Control) As UserControl.MfpPawerManageInfo
            Return CType(objControl, UserControl.MfpPawerManageInfo)
        End Function

        ''' <summary>
        ''' 指定された区分に設定されているデータを返す
        ''' </summary>
        ''' <param name="enmType">区分</param>
        ''' <returns>指定区分に設定されているデータを返す</returns>
        ''' <remarks>指定された特定区分のデータを取得する</remarks>
        Public Overloads Shared Function GetDisplayData _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As String
            ' The empty string is the only possible result, because the Select below has no
            ' working case.
            Dim strDispData As String = ""
            Dim objCtl As MfpPawerManageInfo
            ' The cast still runs even though no field is read, so a wrong control type fails here
            ' instead of returning an empty string.
            objCtl = GetControlType(objControl)
            Select Case enmType
                 Case Else

            End Select

            ' Clearing the local reference has no effect on the panel.
            objCtl = Nothing

            Return strDispData

        End Function

        ''' <summary>
        ''' 指定された区分に設定されているデータを返す
        ''' </summary>
        ''' <param name="enmType">区分</param>
        ''' <returns>指定区分に設定されているデータを返す</returns>
        ''' <remarks>指定された特定区分のデータを取得する</remarks>
        Public Overloads Shared Function GetDisplayValue _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As String
            ' Like GetDisplayData in this class, this always returns an empty string for every
            ' enum value.
            Dim strDispData As String = ""
            Dim objCtl As MfpPawerManageInfo
            ' The cast is the only work done, so its exception on a wrong control type is the only
            ' observable effect.
            objCtl = GetControlType(objControl)
            Select Case enmType
                Case Else

            End Select

            objCtl = Nothing

            Return strDispData

        End Function

        ''' <summary>
        ''' 指定されたコントロールを返す
        ''' </summary>
        ''' <param name="enmType">コントロール名</param>
        ''' <returns>指定されたコントロールを返す</returns>
        ''' <remarks>指定されたコントロールを返す</remarks>
        Public Overloads Shared Function GetControl _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            ' Every path returns Nothing, so any caller that asks this class for a field must
            ' handle a Nothing result.
            Dim objCtl As MfpPawerManageInfo
            objCtl = GetControlType(objControl)
            ' The Select holds only an empty Case Else, so the enum value has no effect on the
            ' result.
            Select Case enmType
                 Case Else

            End Select
            objCtl = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' 機器管理者設定から初期値を取得する
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">取得してきた値を持つオブジェクト</param>
        ''' <param name="enmType">取得する区分</param>
        ''' <returns>機器管理者設定から取得した値</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetDefaultData _
        (ByVal objOriginalDeviceAdminSetting _
            As DataObjectV34.Device.CDeviceAdminSetting, _
         ByVal enmType As CConst.TypeAdminSetting, _
         ByVal objControl As System.Windows.Forms.Control) As String
            ' The result is always this empty string, whatever value is passed in.
            Dim strData As String = ""
            ' The With block accesses no member of the setting object, so no property of the
            ' device admin setting is read here.
            With objOriginalDeviceAdminSetting
                Select Case enmType
                    Case Else

                End Select
            End With

            Return strData

        End Function

        ''' <summary>
        ''' 指定された区分を表示する
        ''' </summary>
        ''' <param name="enmType">表示するコントロールの区分</param>
        ''' <remarks>指定されたコントロールの表示をする</remarks>
        Public Overloads Shared Sub VisibleTargetPanel _
        (ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)

            ' The panel is cast and then released without any field being shown.
            Dim objCtl As MfpPawerManageInfo
            objCtl = GetControlType(objControl)

            ' No value is handled, so calling this never changes any control's visibility.
            Select Case enmType
                Case Else

            End Select

            objCtl = Nothing

        End Sub


        ''' <summary>
        ''' 入力されたデータを Object に追加する
        ''' </summary>
        ''' <param name="objDeviceAdminSetting">機器管理者設定オブジェクト</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub GUIToObject _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByRef objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting)

            'カードのような動作する項目は、実行処理にて直接設定可能であるため、処理は不要

        End Sub

        ''' <summary>
        ''' コントロールの初期化処理
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub InitControl _
        (ByVal objControl As System.Windows.Forms.Control, _
         ByVal objParameterInfo As CParameterInfo)

            ' InitControl only performs the cast. The With block is empty, so no field of this
            ' panel is configured and no definition item is looked up.
            Dim objCtl As MfpPawerManageInfo
            objCtl = GetControlType(objControl)

            With objCtl
            End With

            ' Only the local reference is cleared; the panel stays as the caller created it.
            objCtl = Nothing

        End Sub


        ''' <summary>
        ''' 項目区分から、定義クラスを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function GetDefineItem _
        (ByVal enmType As CConst.TypeAdminSetting) As CDefineItem

            ' Every enum value falls into the empty Case Else, so this lookup returns Nothing in
            ' all cases.
            Select Case enmType
                Case Else

            End Select

            ' Nothing is the only return value. Code that passes this result on as a definition
            ' item would receive no definition.
            Return Nothing

        End Function
    End Class

#End Region

End Namespace
