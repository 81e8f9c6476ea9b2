' Two stateless helper classes adapt a plain WinForms Control to a specific admin-setting tab
' control and then act on one field of that tab, picked by a CConst.TypeAdminSetting value.
' COnlineSupportSetting covers six fields: site name, site info, product URL, corporate URL,
' supply info and online URL. For each field it ties together the child input control on
' MfpOnlineSupportSetting, that field's definition item and the matching GeneralContact property
' of a CDeviceAdminSetting. Every method that takes a control first casts it through
' GetControlType, so a control of another tab type fails at that cast. CPawerManageInfo has the
' same set of Shared members, but every Select Case in it is empty, so its lookups return "" or
' Nothing and its other methods change nothing.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' All members are Shared and the class holds no state. The same six enum values are handled in the
''' same order in every method, so a new field needs a new Case in each of them to stay consistent.
''' </summary>
Public Class COnlineSupportSetting
#Region "オブジェクト固有処理"
    '*******************************************************************************
    ' * [機能]  OnlineSupportSettingタブ情報を返す
    ' * [引数]  Win32Control
    ' * [戻値]  MfpOnlineSupportSetting
    '*******************************************************************************
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpOnlineSupportSetting

        ' DirectCast performs no conversion: it throws InvalidCastException unless objControl is
        ' an MfpOnlineSupportSetting or derives from it. If objControl is Nothing, the cast
        ' returns Nothing, and the failure comes later as a NullReferenceException in the caller.
        Return DirectCast(objControl, MfpOnlineSupportSetting)

    End Function

    '*******************************************************************************
    ' * [機能]  （オブジェクト）取得（Ctrlキー）
    ' * [引数]  objControl     : Win32Control
    ' * [戻値]  string
    '*******************************************************************************
    Public Shared Function GetDisplayData( _
      ByVal objControl As System.Windows.Forms.Control, _
      ByVal enmType As CConst.TypeAdminSetting) As String

        ' An enum value outside the six handled ones matches no Case, so the method returns this
        ' empty string instead of failing.
        Dim strRet As String = ""
        Dim ctlTmp As MfpOnlineSupportSetting = GetControlType(objControl)

        ''データを取得
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                ' The only difference between GetDisplayData and GetDisplayValue is the accessor
                ' they call on the child: GetValue here, GetText there. What separates the two
                ' results is decided inside the input control.
                strRet = ctlTmp.ctlSiteName.GetValue()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strRet = ctlTmp.ctlSiteInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlProductURL
                strRet = ctlTmp.ctlProductURL.GetValue()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strRet = ctlTmp.ctlCorpURL.GetValue()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strRet = ctlTmp.ctlSupplyInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strRet = ctlTmp.ctlOnlineURL.GetValue()
        End Select

        ' This clears only the local reference. The tab control and its children are not disposed
        ' or changed.
        ctlTmp = Nothing

        Return strRet

    End Function

    '*******************************************************************************
    ' * [機能]  （オブジェクト）取得（値）
    ' * [引数]  objControl     :   Win32Control
    ' * [戻値]  string
    ' * [備考]
    '*******************************************************************************
    Public Shared Function GetDisplayValue( _
       ByVal objControl As System.Windows.Forms.Control, _
       ByVal enmType As CConst.TypeAdminSetting) As String

        ' As in GetDisplayData, any value that matches no Case returns "".
        Dim strRet As String = ""
        Dim ctlTmp As MfpOnlineSupportSetting = GetControlType(objControl)

        ''データを取得
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                ' The text comes from GetText on the same child that GetDisplayData reads through
                ' GetValue.
                strRet = ctlTmp.ctlSiteName.GetText()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strRet = ctlTmp.ctlSiteInfo.GetText()
            Case CConst.TypeAdminSetting.ctlProductURL
                strRet = ctlTmp.ctlProductURL.GetText()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strRet = ctlTmp.ctlCorpURL.GetText()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strRet = ctlTmp.ctlSupplyInfo.GetText()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strRet = ctlTmp.ctlOnlineURL.GetText()
        End Select

        ' Only the local variable is released here; the control stays as it was.
        ctlTmp = Nothing

        Return strRet

    End Function

    '*******************************************************************************
    ' * [機能]  （オブジェクト）を取得
    ' * [引数]  objControl:Win32Control
    ' * [戻値]  コントロール
    ' * [備考]
    '*******************************************************************************
    Public Shared Function GetControl( _
     ByVal objControl As System.Windows.Forms.Control, _
     ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

        Dim strRet As String = ""
        Dim ctlTmp As MfpOnlineSupportSetting = GetControlType(objControl)

        ''データを取得
        Select Case enmType
            ' The child control itself is returned, not a copy, so callers that change it change
            ' the control on the tab.
            Case CConst.TypeAdminSetting.ctlSiteName
                Return ctlTmp.ctlSiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return ctlTmp.ctlSiteInfo
            Case CConst.TypeAdminSetting.ctlProductURL
                Return ctlTmp.ctlProductURL
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return ctlTmp.ctlCorpURL
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return ctlTmp.ctlSupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return ctlTmp.ctlOnlineURL
            ' Values that belong to other tabs reach this branch and return Nothing, so callers
            ' must check for Nothing before using the result.
            Case Else
                ctlTmp = Nothing
                Return Nothing
        End Select

    End Function

    '*******************************************************************************
    ' * [機能]  （オブジェクト）の初期値を取得（値）
    ' * [引数]  objOriginalDeviceAdminSetting     :   
    '             enmType                 : 
    ' * [戻値]  string
    ' * [備考]
    '*******************************************************************************
    Public Shared Function GetDefaultData( _
        ByVal objOriginalDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting, _
        ByVal enmType As CConst.TypeAdminSetting, _
        ByVal objControl As Windows.Forms.Control) As String

        ' The result comes only from the data object; the control argument plays no part in it.
        ' The chain DeviceDetailInfo.DeviceGeneralInfo.GeneralContact must be non-Nothing at every
        ' level, or the With block throws NullReferenceException.
        Dim strRet As String = ""
        ''データを取得
        With objOriginalDeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact

            ' The property names differ from the enum names. For example, ctlSiteInfo reads .Info,
            ' ctlProductURL reads .ProductHelpUrl and ctlOnlineURL reads .OnlineHelpUrl. A value
            ' with no Case leaves strRet as "".
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSiteName
                    strRet = .SiteName
                Case CConst.TypeAdminSetting.ctlSiteInfo
                    strRet = .Info
                Case CConst.TypeAdminSetting.ctlProductURL
                    strRet = .ProductHelpUrl
                Case CConst.TypeAdminSetting.ctlCorpURL
                    strRet = .CorpUrl
                Case CConst.TypeAdminSetting.ctlSupplyInfo
                    strRet = .SupplyInfo
                Case CConst.TypeAdminSetting.ctlOnlineURL
                    strRet = .OnlineHelpUrl
            End Select

        End With

        ' If the matching property holds Nothing, strRet becomes Nothing instead of "", so callers
        ' that compare with "" should allow for both.
        Return strRet

    End Function

    '*******************************************************************************
    ' * [機能]  対象設定項目にある機能に対し、パネルの表示設定を行う
    ' * [引数]  objControl     :   
    '             enmType        :   
    ' * [戻値]  
    ' * [備考]
    '*******************************************************************************
    Public Shared Sub VisibleTargetPanel( _
        ByVal objControl As System.Windows.Forms.Control, _
        ByVal enmType As CConst.TypeAdminSetting _
        )
        ' Only the matching child is set to visible. Nothing is ever hidden here, so calling this
        ' for several values in turn leaves all of those children shown; hiding the rest has to
        ' happen elsewhere.
        Dim ctlTmp As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                ctlTmp.ctlSiteName.Visible = True
            Case CConst.TypeAdminSetting.ctlSiteInfo
                ctlTmp.ctlSiteInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlProductURL
                ctlTmp.ctlProductURL.Visible = True
            Case CConst.TypeAdminSetting.ctlCorpURL
                ctlTmp.ctlCorpURL.Visible = True
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                ctlTmp.ctlSupplyInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlOnlineURL
                ctlTmp.ctlOnlineURL.Visible = True
        End Select
        ' The local reference is dropped; the Visible change on the child stays in effect.
        ctlTmp = Nothing
    End Sub

#End Region

#Region "共通処理"

    '*******************************************************************************
    ' * [機能]  GUIからObjectに展開する
    ' * [引数]  objControl :Win32Control
    '           objDeviceAdminSetting: 
    ' * [戻値]  
    ' * [備考]
    '*******************************************************************************
    Public Shared Sub GUIToObject( _
               ByVal objControl As System.Windows.Forms.Control, _
               ByRef objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting _
               )
        '' クラス変換
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    '*******************************************************************************
    ' * [機能]  （ダイアログ）コントロールの初期化
    ' * [引数]  objControl  : Win32Control
    '           objParameterInfo   : 
    ' * [戻値]  
    ' * [備考]
    '*******************************************************************************
    Public Shared Sub InitControl( _
           ByVal objControl As System.Windows.Forms.Control, _
           ByVal objParameterInfo As CParameterInfo _
           )
        ''  Win32Control
        Dim ctlTmp As MfpOnlineSupportSetting = GetControlType(objControl)

        ''初期化
        ctlTmp.ctlSiteName.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteName), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)
        ' Each child is set up the same way as the site-name control above: alphanumeric input,
        ' the tab's shared ToolTip1, the same parameter info, editable, and value shown on the
        ' spread. Only the definition item differs, and it is looked up with the same enum value
        ' that names the child.
        ctlTmp.ctlSiteInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSiteInfo), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)
        ' The product URL control uses the same alphanumeric input type as the text fields, not a
        ' separate URL type.
        ctlTmp.ctlProductURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlProductURL), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)
        ctlTmp.ctlCorpURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlCorpURL), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)
        ctlTmp.ctlSupplyInfo.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSupplyInfo), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)
        ' This is the last of the six fields handled in every method of this class.
        ctlTmp.ctlOnlineURL.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlOnlineURL), _
                                         PsaInputText.ControlType.INPUT_ALPHA, _
                                         ctlTmp.ToolTip1, _
                                         objParameterInfo, _
                                         CConst.IsReadOnly.No, _
                                         CConst.DoDispValueOnSpread.Yes)

        ' Init calls are not repeated anywhere else in this class, so a child added to the tab
        ' stays uninitialised until a matching call is added above.
        ctlTmp = Nothing
    End Sub

    '*******************************************************************************
    ' * [機能]  取得（項目定義）
    ' * [引数]  enmType :(機能種別)
    ' * [戻値]  CDefineItem
    ' * [備考]
    '*******************************************************************************
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Objects.Defines.Parameter.CDefineItem

        ' The definitions come from the shared GeneralContact entry of DefDeviceInfoDetail_System.
        ' Its members use the same names as the data properties read in GetDefaultData, so a
        ' field's definition and its stored value line up by name. For example, ctlCorpURL gives
        ' CorpUrl in both places.
        Dim defRet As Objects.DeviceInfoDetail.Parameter.System.CGeneralContact = Define.Validater.DefDeviceInfoDetail_System.GeneralContact
        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                Return defRet.SiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return defRet.Info
            Case CConst.TypeAdminSetting.ctlProductURL
                Return defRet.ProductHelpUrl
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return defRet.CorpUrl
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return defRet.SupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return defRet.OnlineHelpUrl
            ' InitControl only passes the six handled values, so it never reaches this branch.
            ' Other callers with other values get Nothing.
            Case Else
                defRet = Nothing
                Return Nothing
        End Select

    End Function

#End Region

End Class


''' <summary>
''' This class has the same Shared member set as COnlineSupportSetting, so it can be used the same
''' way, but its lookups match no field. Each method that takes a control still casts it first, so a
''' wrong control type still throws.
''' </summary>
Public Class CPawerManageInfo
#Region "オブジェクト固有処理"

    ''' <summary>
    ''' [機能]  電源管理情報タブ情報を返す
    ''' </summary>
    ''' <param name="objControl">Win32Control</param>
    ''' <returns type=" MfpPawerManageInfo"></returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As MfpPawerManageInfo
        ' This throws InvalidCastException unless the control is an MfpPawerManageInfo or derives
        ' from it; Nothing passes through as Nothing.
        Return DirectCast(objControl, MfpPawerManageInfo)
    End Function

    ''' <summary>
    ''' [機能]  （オブジェクト）取得（Ctrlキー）
    ''' </summary>
    ''' <param name="objControl">Win32Control</param>
    ''' <returns type="string"></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData( _
      ByVal objControl As System.Windows.Forms.Control, _
      ByVal enmType As CConst.TypeAdminSetting) As String

        ' With no Case branches, every enum value returns this empty string.
        Dim strRet As String = ""

        ' The cast still runs, so this method fails on a wrong control type even though it reads
        ' nothing from the control.
        Dim ctlTmp As MfpPawerManageInfo = GetControlType(objControl)

        ' No enum value is matched here.
        Select Case enmType

        End Select

        ctlTmp = Nothing

        Return strRet
    End Function

    ''' <summary>
    ''' [機能]（オブジェクト）取得（値）
    ''' </summary>
    ''' <param name="objControl">Win32Control</param>
    ''' <returns type="string"></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue( _
       ByVal objControl As System.Windows.Forms.Control, _
       ByVal enmType As CConst.TypeAdminSetting) As String

        ' As in GetDisplayData, the result is always "" whatever enmType is.
        Dim strRet As String = ""

        Dim ctlTmp As MfpPawerManageInfo = GetControlType(objControl)

        ' No enum value is matched, so no text is read from the control.
        Select Case enmType

        End Select

        ctlTmp = Nothing

        Return strRet
    End Function

    ''' <summary>
    ''' （オブジェクト）を取得
    ''' </summary>
    ''' <param name="objControl">Win32Control</param>
    ''' <returns type="コントロール"></returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl( _
     ByVal objControl As System.Windows.Forms.Control, _
     ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

        ' The cast is the only work this method does before returning.
        Dim ctlTmp As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        ctlTmp = Nothing

        ' The result is always Nothing, so callers must handle Nothing for every value.
        Return Nothing
    End Function

    ''' <summary>
    ''' （オブジェクト）の初期値を取得（値）
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting"></param>
    ''' <param name="enmType"></param>
    ''' <param name="objControl"></param>
    ''' <returns type="string"></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData( _
        ByVal objOriginalDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting, _
        ByVal enmType As CConst.TypeAdminSetting, _
        ByVal objControl As Windows.Forms.Control) As String

        ' No property is read, so the return is always "".
        Dim strRet As String = ""
        ''データを取得
        With objOriginalDeviceAdminSetting

            Select Case enmType

            End Select

        End With

        ' The default for every field of this tab is the empty string.
        Return strRet
    End Function

    ''' <summary>
    ''' 対象設定項目にある機能に対し、パネルの表示設定を行う
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel( _
        ByVal objControl As System.Windows.Forms.Control, _
        ByVal enmType As CConst.TypeAdminSetting _
        )

        ' The cast is made, but no child's visibility is changed for any value.
        Dim ctlTmp As MfpPawerManageInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        ' Only the local reference is cleared.
        ctlTmp = Nothing

    End Sub

#End Region

#Region "共通処理"

    ''' <summary>
    ''' GUIからObjectに展開する
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="objDeviceAdminSetting"></param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject( _
               ByVal objControl As System.Windows.Forms.Control, _
               ByRef objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting _
               )
    End Sub

    ''' <summary>
    ''' （ダイアログ）コントロールの初期化
    ''' </summary>
    ''' <param name="objControl">Win32Control</param>
    ''' <param name="objParameterInfo"></param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl( _
           ByVal objControl As System.Windows.Forms.Control, _
           ByVal objParameterInfo As CParameterInfo _
           )
        '' 変換

        Dim ctlTmp As MfpPawerManageInfo = GetControlType(objControl)

        ' Only the cast happens here; no child control is initialised, and objParameterInfo is not
        ' passed on.
        ctlTmp = Nothing

    End Sub

    ''' <summary>
    ''' 取得（項目定義）
    ''' </summary>
    ''' <param name="enmType">(機能種別)</param>
    ''' <returns type="CDefineItem"></returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Objects.Defines.Parameter.CDefineItem

        ' Every enum value falls through to Case Else.
        Select Case enmType

            Case Else
                ' Nothing is returned for all values, so no definition item exists for this tab.
                Return Nothing
        End Select

    End Function

#End Region

End Class


End Namespace
