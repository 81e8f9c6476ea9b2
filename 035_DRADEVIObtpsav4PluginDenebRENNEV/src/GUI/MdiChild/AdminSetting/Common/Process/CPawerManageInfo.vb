' Backs the generic admin-setting handlers for the MfpPawerManageInfo panel, with the same set of
' shared entry points as the other setting classes in this folder. Those that use the control cast
' it through GetControlType, so a control of another type fails at the cast. None of them reads or
' changes anything on the panel. The string functions return an empty string, the lookups return
' Nothing, and the Subs leave their arguments as they were.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter


Namespace GUI.MdiChild.AdminSetting.Common.Process
    Public Class CPawerManageInfo

#Region " メソッド "
        ''' <summary>コントロール変換</summary>
        ''' <param name="objControl">システムコントロール</param>
        ''' <returns>変換後コントロール</returns>
        Private Shared Function GetControlType(ByVal objControl As Control) As MfpPawerManageInfo
            ' CType here is a reference conversion: any other control type throws
            ' InvalidCastException, and Nothing passes through as Nothing.
            Return CType(objControl, MfpPawerManageInfo)
        End Function
#End Region

#Region " 表示用データ取得 "
        ''' <summary>
        ''' Returns an empty string for every enmType; the cast still runs, so the control's type is
        ''' checked even though no value is read from it.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayData As String = ""
            Dim objMfp As MfpPawerManageInfo = GetControlType(objControl)
            objMfp = Nothing

            Return strDisplayData
        End Function
#End Region

#Region " 表示用データの値取得 "
        ''' <summary>
        ''' Like GetDisplayData, yields an empty string for every setting type after the type check.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objMfp As MfpPawerManageInfo = GetControlType(objControl)
            objMfp = Nothing

            Return strDisplayValue
        End Function
#End Region

#Region " コントロールを取得 "
        ''' <summary>
        ''' The cast result is not consulted, and callers receive Nothing for every type, so they
        ''' must cope with having no sub-control for this panel.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
            Dim objMfp As MfpPawerManageInfo = GetControlType(objControl)

            Return Nothing
        End Function
#End Region

#Region " デフォルト値セット "
        ''' <summary>
        ''' Neither the original settings nor the control is read, so a Nothing settings object is
        ''' accepted and the result is an empty string.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
            Dim strDefaultData As String = ""

            Return ""
        End Function
#End Region

#Region " 対象のパネルを表示 "
        ''' <summary>
        ''' Only the cast takes effect; no sub-control's visibility changes.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objMfp As MfpPawerManageInfo = GetControlType(objControl)

            objMfp = Nothing
        End Sub
#End Region

#Region " コントロール値をオブジェクトへセット "
        ''' <summary>
        ''' objDeviceAdminSetting is passed ByRef but left unchanged, and there is no cast here, so
        ''' any control type is accepted.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        End Sub
#End Region

#Region " コントロール初期化 "
        ''' <summary>
        ''' The control is cast and then dropped; objParameterInfo is not used.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
            Dim objMfp As MfpPawerManageInfo = GetControlType(objControl)
            objMfp = Nothing
        End Sub
#End Region

#Region " 定義情報を取得 "

        ''' <summary>
        ''' Returns Nothing for every type, and no method in this class calls it.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
            Dim objKey As String = ""
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
