' Offers the same static helper set as the other network panel helpers, bound to
' MfpIPv6FilteringInfo, but every Select Case here has no branches. Each getter therefore returns
' its starting value, either an empty string or Nothing. VisibleTargetPanel changes no visibility,
' and GUIToObject leaves the settings object as it is. InitControl does nothing beyond the type
' cast.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.MdiChild.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process.Network

''' <summary>
''' Class IPv6FilteringInfo
''' Create at 2018/04/06
''' </summary>
''' <remarks>
''' </remarks>
Public Class CIPv6FilteringInfo


#Region "Private"
    ''' <summary>
    ''' CType raises InvalidCastException when the Control is not an MfpIPv6FilteringInfo.
    ''' </summary>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpIPv6FilteringInfo
        Return CType(objControl, MfpIPv6FilteringInfo)
    End Function
#End Region

#Region "public(Method)"

#Region "変更された設定値を再表示"
    ''' <summary>
    ''' GroupRegisterの変更された設定値を再表示
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRet As String = ""
        ' The cast still runs, so a control of another type raises an exception before the empty
        ' string is returned.
        Dim objSpecifiedControl As MfpIPv6FilteringInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        objSpecifiedControl = Nothing

        Return strRet
    End Function
#End Region

#Region "変更された表示値を再表示"
    ''' <summary>
    ''' GroupRegisterの変更された表示値を再表示
    ''' </summary>
    ''' <param name="objControl"></param>
    ''' <param name="enmType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strRet As String = ""
        ' The same cast check applies here; any enmType ends with an empty string.
        Dim objSpecifiedControl As MfpIPv6FilteringInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        objSpecifiedControl = Nothing

        Return strRet
    End Function
#End Region

#Region "指定した項目のコントロールを取得"
    ''' <summary>
    ''' 指定した項目のコントロールを取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        Dim objSpecifiedControl As MfpIPv6FilteringInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        'Not found
        objSpecifiedControl = Nothing
        ' Every enmType reaches this line, so callers always get Nothing for this panel.
        Return Nothing

    End Function
#End Region

#Region "デフォルト設定時にデフォルトのパラメータをセット"
    ''' <summary>
    ''' Unlike the other helpers it never casts objControl, so it returns an empty string for any
    ''' input, even a Nothing control or settings object.
    ''' </summary>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String

        Dim strRet As String = ""

        Select Case enmType
        End Select

        Return strRet

    End Function
#End Region

#Region "設定対象のパネルを表示"
    ''' <summary>
    ''' 設定対象のパネルを表示する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' The cast is the only effect here; no sub-control's visibility changes.
        Dim objSpecifiedControl As MfpIPv6FilteringInfo = GetControlType(objControl)

        Select Case enmType

        End Select

        objSpecifiedControl = Nothing
    End Sub
#End Region

#Region "GridからもとへObjectに戻す"
    ''' <summary>
    ''' GridからもとへObjectに戻す
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
    End Sub
#End Region

#Region "画面初期化"
    ''' <summary>
    ''' 画面初期化関数
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        ' The cast is the only work done, so it checks the control's type but sets up nothing on
        ' the panel.
        Dim objSpecifiedControl As MfpIPv6FilteringInfo = GetControlType(objControl)

        objSpecifiedControl = Nothing

    End Sub
#End Region

#End Region

#Region "private(Method)"
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem

        Select Case enmType

        End Select

        ' Every type gives Nothing, because the Select Case has no branches.
        Return Nothing
    End Function
#End Region

End Class
End Namespace
