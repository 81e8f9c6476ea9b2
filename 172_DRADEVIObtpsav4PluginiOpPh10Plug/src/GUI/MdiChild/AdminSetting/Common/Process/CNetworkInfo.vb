' Provides the common admin-setting operations for an MfpNetworkInfo panel, in the same shape as
' the other setting classes, but no item type has its own case. Every lookup therefore returns an
' empty string or Nothing, whatever item type is passed. VisibleTargetPanel and InitControl change
' nothing, and GUIToObject writes nothing into the setting object. The methods that call
' GetControlType still need an MfpNetworkInfo, because the cast raises InvalidCastException for
' any other control.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace GUI.MdiChild.AdminSetting.Common.Process


    ''' <summary>
    ''' ネットワーク設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkInfo

#Region "処理種別のコントロールを返す"
        ''' <summary>
        ''' 処理種別のコントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkInfo
            ' The cast is the only check the methods below make on objControl, so passing a
            ' different panel type fails here.
            Return DirectCast(objControl, MfpNetworkInfo)
        End Function
#End Region

#Region "画面に表示するデータを返す"
        ''' <summary>
        ''' 画面に表示するデータを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' No item type has a case, so this empty string is what every call returns.
            Dim strDisplayData As String = ""   ' 画面表示データ

            Dim objCtlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
                Case Else

            End Select

            objCtlType = Nothing

            Return strDisplayData
        End Function
#End Region

        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "表示値が設定されているテキストを返す"
        ''' <summary>
        ''' 表示値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String
            ' Returned unchanged for every item type, matching GetDisplayData.
            Dim strDisplayValue As String = ""

            Dim objCtlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
                Case Else

            End Select

            objCtlType = Nothing

            Return strDisplayValue
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for Spread V4.0 +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ START +++++++++++++++++++++++++++++++
#Region "各コントロールを返す"
        ''' <summary>
        ''' 各コントロールを返す
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Control
            ' The Select has no cases, so Nothing is returned for every item type.
            Dim objCtlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
            End Select

            objCtlType = Nothing

            Return Nothing
        End Function
#End Region
        '+++++++++++++++++++++++++++++++ for CrossCheck +++++++++++++++++++++++++++++++ END +++++++++++++++++++++++++++++++

#Region "初期値が設定されているテキストを返す"
        ''' <summary>
        ''' 初期値が設定されているテキストを返す
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">比較元:機器固有情報の設定</param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Control) As String
            ' Every item type returns this empty string; no value from the original settings is
            ' read.
            Dim strDefaultData As String = ""   ' 初期値

            Dim objCreate As CDeviceAdminSetting = objOriginalDeviceAdminSetting
            Select Case enmType
                Case Else

            End Select

            objCreate = Nothing

            Return strDefaultData
        End Function
#End Region

#Region "指定したパネルを表示状態する"
        ''' <summary>
        ''' 指定したパネルを表示状態する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            ' No control is made visible for any item type; the only effect is the cast.
            Dim objCtlType As MfpNetworkInfo = GetControlType(objControl)
            Select Case enmType
                Case Else

            End Select

            objCtlType = Nothing

        End Sub
#End Region

#Region "画面データをオブジェクトに設定する"
        ''' <summary>
        ''' 画面データをオブジェクトに設定する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)

        End Sub
#End Region

#Region "コントロールを初期化する"
        ''' <summary>
        ''' コントロールを初期化する
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            ' Only the cast happens here, so a wrong control type still raises
            ' InvalidCastException even though no child control is set up.
            Dim objCtlType As MfpNetworkInfo = GetControlType(objControl)

            objCtlType = Nothing

        End Sub

#Region "定義情報を返す"
        ''' <summary>
        ''' 定義情報を返す
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As Define.Objects.Defines.Parameter.CDefineItem
            ' Every item type returns Nothing, so no definition item exists for this panel.
            Select Case enmType
                Case Else
                    Return Nothing

            End Select
        End Function
#End Region
#End Region

    End Class
End Namespace
