' Declares UCtlIconListAuth, whose code here defines no constants, events, fields, properties or
' methods, because every region is empty.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Auth

Namespace GUI.Setting.Auth.UserControl
Public Class UCtlIconListAuth

#Region "定数"

#End Region

#Region "イベント"


#End Region

#Region "変数"

#End Region

#Region "プロパティ"

#End Region

#Region " コンストラクタ／デストラクタ "
#End Region

#Region "メソッド"

#End Region

End Class
End Namespace
