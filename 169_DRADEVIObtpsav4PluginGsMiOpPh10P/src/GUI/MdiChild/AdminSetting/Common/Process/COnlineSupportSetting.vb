' Maps six contact-setting types (site name, site info, product URL, corp URL, supply info, online
' URL) onto the matching input of an MfpOnlineSupportSetting panel and onto the matching field of
' the device's general contact data. Every public method takes a plain Control and casts it
' through GetControlType, so callers must pass that panel type. InitControl binds each input to
' its define item from GetDefineItem, the panel's ToolTip1 and the given parameter info.
' GetDisplayData and GetDisplayValue read the current input, GetDefaultData reads the stored
' device value, and GUIToObject hands the write-back to the panel itself.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter

Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' オンラインサポートクラス
''' </summary>
Public Class COnlineSupportSetting

    ''' <summary>
    ''' Uses CType, so a Control of another type raises an InvalidCastException instead of yielding
    ''' Nothing; a Nothing argument casts to Nothing, and the callers then fail on their first
    ''' member access.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpOnlineSupportSetting
        Return CType(objControl, MfpOnlineSupportSetting)
    End Function

    ''' <summary>
    ''' Returns the input's GetValue result for the chosen type, while GetDisplayValue returns
    ''' GetText for the same input; a type outside the six listed leaves the result as the empty
    ''' string.
    ''' </summary>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""

        Dim objPanel As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                strResult = objPanel.ctlSiteName.GetValue()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strResult = objPanel.ctlSiteInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlProductURL
                strResult = objPanel.ctlProductURL.GetValue()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strResult = objPanel.ctlCorpURL.GetValue()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strResult = objPanel.ctlSupplyInfo.GetValue()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strResult = objPanel.ctlOnlineURL.GetValue()
        End Select
        ' Clearing the local only drops this reference; the panel and its inputs stay alive and
        ' unchanged.
        objPanel = Nothing
        Return strResult
    End Function

    ''' <summary>
    ''' Same dispatch as GetDisplayData but reads GetText, so both methods must be kept in step when
    ''' a type is added; unmatched types give the empty string.
    ''' </summary>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""
        Dim objPanel As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                strResult = objPanel.ctlSiteName.GetText()
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strResult = objPanel.ctlSiteInfo.GetText()
            Case CConst.TypeAdminSetting.ctlProductURL
                strResult = objPanel.ctlProductURL.GetText()
            Case CConst.TypeAdminSetting.ctlCorpURL
                strResult = objPanel.ctlCorpURL.GetText()
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strResult = objPanel.ctlSupplyInfo.GetText()
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strResult = objPanel.ctlOnlineURL.GetText()
        End Select
        objPanel = Nothing
        Return strResult
    End Function

    ''' <summary>
    ''' Hands back the input control itself, for example ctlCorpURL for the ctlCorpURL type, so the
    ''' caller can work on it directly; an unmatched type falls out of the Select and returns
    ''' Nothing, which callers must check.
    ''' </summary>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim strResult As String = ""
        Dim objPanel As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                Return objPanel.ctlSiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return objPanel.ctlSiteInfo
            Case CConst.TypeAdminSetting.ctlProductURL
                Return objPanel.ctlProductURL
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return objPanel.ctlCorpURL
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return objPanel.ctlSupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return objPanel.ctlOnlineURL
        End Select
        objPanel = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads from the device setting's DeviceDetailInfo.DeviceGeneralInfo.GeneralContact, not from
    ''' the panel, so the result is the stored value regardless of what has been typed. The field
    ''' names differ from the type names in places: ctlSiteInfo maps to Info, ctlProductURL to
    ''' ProductHelpUrl and ctlOnlineURL to OnlineHelpUrl. If any object in that chain is Nothing, a
    ''' NullReferenceException is thrown before the Select runs.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strResult As String = ""
        Dim objContactInfo As DataObjectV345.Device.AdminSetting.DetailInfo.CGeneralContact = objOriginalDeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                strResult = objContactInfo.SiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                strResult = objContactInfo.Info
            Case CConst.TypeAdminSetting.ctlProductURL
                strResult = objContactInfo.ProductHelpUrl
            Case CConst.TypeAdminSetting.ctlCorpURL
                strResult = objContactInfo.CorpUrl
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                strResult = objContactInfo.SupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                strResult = objContactInfo.OnlineHelpUrl
        End Select
        objContactInfo = Nothing
        Return strResult

    End Function

    ''' <summary>
    ''' Only makes the matching input visible and never hides the others, so calling it for one type
    ''' and then another leaves both shown unless the caller hides them.
    ''' </summary>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

        Dim objPanel As MfpOnlineSupportSetting = GetControlType(objControl)

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                objPanel.ctlSiteName.Visible = True
            Case CConst.TypeAdminSetting.ctlSiteInfo
                objPanel.ctlSiteInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlProductURL
                objPanel.ctlProductURL.Visible = True
            Case CConst.TypeAdminSetting.ctlCorpURL
                objPanel.ctlCorpURL.Visible = True
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                objPanel.ctlSupplyInfo.Visible = True
            Case CConst.TypeAdminSetting.ctlOnlineURL
                objPanel.ctlOnlineURL.Visible = True

        End Select
        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' Passes the setting ByRef straight to the panel's own GUIToObject, so how the six inputs are
    ''' written into the data object is decided by the panel, not by this class.
    ''' </summary>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' All six inputs get identical settings apart from their define item: Text control type, the
    ''' shared ToolTip1, the same parameter info, IsReadOnly.No and DoDispValueOnSpread.Yes.
    ''' </summary>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        Dim objPanel As MfpOnlineSupportSetting = GetControlType(objControl)

        ' The define item is looked up with the same type value the dispatch methods use, which
        ' keeps each input paired with its own definition.
        objPanel.ctlSiteName.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlSiteName) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
            )

        objPanel.ctlSiteInfo.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlSiteInfo) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
        )

        objPanel.ctlProductURL.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlProductURL) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
        )
        objPanel.ctlCorpURL.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlCorpURL) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
            )

        objPanel.ctlSupplyInfo.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlSupplyInfo) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
            )

        objPanel.ctlOnlineURL.InitControl _
            (GetDefineItem(CConst.TypeAdminSetting.ctlOnlineURL) _
            , GUI.UserComponent.PsaInputText.ControlType.Text _
            , objPanel.ToolTip1 _
            , objParameterInfo _
            , CConst.IsReadOnly.No _
            , CConst.DoDispValueOnSpread.Yes _
            )
        objPanel = Nothing
    End Sub

    ''' <summary>
    ''' Takes the define items from the shared
    ''' Define.Validater.DefDeviceInfoDetail_System.GeneralContact, using the same field mapping as
    ''' GetDefaultData (for example ctlSiteInfo to Info). An unmatched type returns Nothing, but
    ''' InitControl only asks for the six matched types, so it never receives Nothing from here.
    ''' </summary>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Dim objGeneralContact As Define.Objects.DeviceInfoDetail.Parameter.System.CGeneralContact = Define.Validater.DefDeviceInfoDetail_System.GeneralContact

        Select Case enmType
            Case CConst.TypeAdminSetting.ctlSiteName
                Return objGeneralContact.SiteName
            Case CConst.TypeAdminSetting.ctlSiteInfo
                Return objGeneralContact.Info
            Case CConst.TypeAdminSetting.ctlProductURL
                Return objGeneralContact.ProductHelpUrl
            Case CConst.TypeAdminSetting.ctlCorpURL
                Return objGeneralContact.CorpUrl
            Case CConst.TypeAdminSetting.ctlSupplyInfo
                Return objGeneralContact.SupplyInfo
            Case CConst.TypeAdminSetting.ctlOnlineURL
                Return objGeneralContact.OnlineHelpUrl
        End Select
        objGeneralContact = Nothing
        Return Nothing
    End Function
End Class
End Namespace
