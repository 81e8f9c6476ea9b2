Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Namespace GUI.MdiChild.AdminSetting.Common.Process
''' <summary>
''' 拠点情報：拠点設定【MFP】の基本ユーザーコントロール操作
''' </summary>
''' <remarks></remarks>
Public Class CNetworkInfo

    ''' <summary>
    ''' 拠点情報：拠点設定【MFP】に変換
    ''' </summary>
    ''' <param name="objControl">変換対象のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Private Shared Function GetControlType(ByVal objControl As Control) As MfpNetworkInfo
        ' Throws InvalidCastException unless the control is an MfpNetworkInfo. The methods that
        ' call this fail on a wrong control even though they read none of its members.
        Return CType(objControl, MfpNetworkInfo)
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

        '拠点設定【MFP】に変換する
        With GetControlType(objControl)
            ' No item is handled, so every call returns "".
            Select Case enmType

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
        Dim strResult As String = ""

        '拠点設定【MFP】に変換する
        With GetControlType(objControl)
            ' Same as GetDisplayData: every call returns "".
            Select Case enmType

            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 項目のコントロールを取得する
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="enmType">対象の項目</param>
    ''' <returns>取得するコントロール</returns>
    ''' <remarks></remarks>
    Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
        '拠点設定【MFP】に変換する
        With GetControlType(objControl)
            Select Case enmType

            End Select
        End With

        ' Every item type gets Nothing.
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
    Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
        Dim strResult As String = ""

        '初期の管理設定エリアに変換
        With objOriginalDeviceAdminSetting
            ' No member of the settings object is read, so a Nothing argument does not throw here.
            ' The result is always "".
            Select Case enmType

            End Select
        End With

        Return strResult
    End Function

    ''' <summary>
    ''' 対象のユーザーコントロールを表示する
    ''' </summary>
    ''' <param name="objControl">使用対象のユーザーコントロール</param>
    ''' <param name="enmType">表示する項目</param>
    ''' <remarks></remarks>
    Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
        '拠点設定【MFP】に変換する
        With GetControlType(objControl)
            ' No item is handled, so no control is made visible.
            Select Case enmType
            End Select
        End With
    End Sub

    ''' <summary>
    ''' GUIの内容を管理設定に伝える(オーバーロード)
    ''' </summary>
    ''' <param name="objControl">管理設定機能のコントロール</param>
    ''' <param name="objDeviceAdminSetting">管理設定エリア</param>
    ''' <remarks></remarks>
    Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV401.Device.CDeviceAdminSetting)

    End Sub

    ''' <summary>
    ''' 管理設定から画面の初期化を行う
    ''' </summary>
    ''' <param name="objControl">対象の機能のユーザーコントロール</param>
    ''' <param name="objParameterInfo">パラメータ情報</param>
    ''' <remarks></remarks>
    Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)
        '拠点設定【MFP】に変換する
        With GetControlType(objControl)

        End With
    End Sub

    ''' <summary>
    ''' 項目名称とタイプから、定義情報インスタンスを返却する
    ''' </summary>
    ''' <param name="enmType">項目のタイプ</param>
    ''' <returns>定義情報インスタンス</returns>
    ''' <remarks></remarks>
    Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As CDefineItem
        Select Case enmType

        End Select

        ' This screen has no definition item, so every type gets Nothing.
        Return Nothing
    End Function

End Class
End Namespace
