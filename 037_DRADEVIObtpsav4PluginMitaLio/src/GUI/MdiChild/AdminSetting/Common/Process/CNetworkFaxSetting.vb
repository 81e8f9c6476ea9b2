' Binds the single network fax item, CConst.TypeAdminSetting.ctlNetworkFax, to the ctlNetworkFax
' control of an MfpNetworkFaxSetting user control, with the same set of methods as the other
' admin-setting screens. Each method that touches the screen casts the passed Control through
' GetControlType and then checks for that one item, so any other item gives an empty string,
' Nothing, or no change. Default data comes from NetworkFaxSetting.TypeInfo in the setting read
' from the device. Writing values back is handed to the user control's own GUIToObject.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.MdiChild.BaseClass
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' システム設定：ネットワークFax管理設定【MFP】の基本ユーザーコントロール操作
''' </summary>
''' <remarks></remarks>
Public Class CNetworkFaxSetting

    ''' <summary>
    ''' システム設定：ネットワークFax管理設定【MFP】に変換
    ''' </summary>
    ''' <param name="objControl">変換対象のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkFaxSetting
        ' CType throws InvalidCastException if the control is of another type, and a Nothing
        ' argument only fails once a member is read in the caller's With block.
        Return CType(objControl, MfpNetworkFaxSetting)
    End Function

    ''' <summary>
    ''' 項目のコントロールを取得する
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>取得するコントロール</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        'ネットワークFax管理設定【MFP】に変換する
        With GetControlType(objControl)
            ' Only ctlNetworkFax is recognised here, and every other item drops out of the Select
            ' and reaches the Return Nothing below.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    Return .ctlNetworkFax
            End Select
        End With

        Return Nothing
    End Function

    ''' <summary>
    ''' 装置から読込んだ項目のデフォルト値を取得する
    ''' </summary>
    ''' <param name="objOriginalDeviceAdminSetting">初期の管理設定（装置から取込んだ時の管理設定）</param>
    ''' <param name="enmType">項目</param>
    ''' <param name="objControl">対象のコントロール</param>
    ''' <returns>デフォルト値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
        ' The value is read from the device's NetworkFaxPermanentInf rather than from the control,
        ' so objControl is not used here, and any other item keeps the empty string.
        Dim strResult As String = ""

        '初期の管理設定エリアに変換
        With objOriginalDeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strResult = .NetworkFaxSetting.TypeInfo
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 項目名称とタイプから、定義情報インスタンスを返却する
    ''' </summary>
    ''' <param name="enmType">項目のタイプ</param>
    ''' <returns>定義情報インスタンス</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Return Nothing
    End Function

    ''' <summary>
    ''' 項目の情報取得
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>項目の情報</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        Dim strResult As String = ""

        'ネットワークFax管理設定【MFP】に変換する
        With GetControlType(objControl)
            ' Reads the control's GetValue, whereas GetDisplayValue below reads GetText for the
            ' same item.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strResult = .ctlNetworkFax.GetValue()
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 項目の値取得を行う
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>項目の値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
        ' An item other than ctlNetworkFax leaves this empty.
        Dim strResult As String = ""

        'ネットワークFax管理設定【MFP】に変換する
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    strResult = .ctlNetworkFax.GetText()
            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' GUIの内容を管理設定に伝える(オーバーロード)
    ''' </summary>
    ''' <param name="objControl">管理設定機能のコントロール</param>
    ''' <param name="objDeviceAdminSetting">管理設定エリア</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
        ' The user control does the conversion, and the ByRef setting is handed on to it exactly
        ' as it was received.
        GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
    End Sub

    ''' <summary>
    ''' 管理設定から画面の初期化を行う
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="objParameterInfo">パラメータ情報</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)


    End Sub

    ''' <summary>
    ''' 対象のユーザーコントロールを表示する
    ''' </summary>
    ''' <param name="objControl">使用対象のユーザーコントロール</param>
    ''' <param name="enmType">表示する項目</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        ' Sets Visible to True only, so an item other than ctlNetworkFax leaves every control
        ' unchanged.
        With GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlNetworkFax
                    .ctlNetworkFax.Visible = True
            End Select
        End With
    End Sub

End Class
End Namespace
