' Validates a device's TCP/IP socket settings against their definition objects. Each failed item
' is recorded in the shared Validater.ErrorLists, and the method returns True only if that list is
' still empty at the end. The enable flags decide which port items are checked at all.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects

Namespace Define.Valid.DeviceInfoDetail

Public Class TcpSocket
    Inherits Check.CommonCheck

    Public Shared Function Valids( _
                    ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Network.CTcpSocket _
                    , ByVal objDefObject As Objects.DeviceInfoDetail.CTcpSocket _
                    , ByVal objDeviceInfo As DataObjectV65.CDevice _
                    ) As Boolean

        Validater.ErrorLists.Clear()

        With objCheckObject
            '//TCP/IPソケット通信設定
            If Not chkDefineItem(.Enable, objDefObject.Enable) Then setErrorItem(TCP_SOCKET.Enable)
            ' When sockets are disabled, only Enable is validated, and the port, SSL and ASCII
            ' items are skipped whatever values they hold.
            If .IsEnable Then
                If Not chkDefineItem(.PortNo, objDefObject.PortNo) Then setErrorItem(TCP_SOCKET.PortNo)
                'SSL通信設定
                If Not chkDefineItem(.UserSslTsl, objDefObject.UserSslTsl) Then setErrorItem(TCP_SOCKET.UserSslTsl)
                ' The SSL port is checked only when SSL is on, and the ASCII port below only in
                ' ASCII mode, so a port for a mode that is off is never reported.
                If .IsUserSslTsl AndAlso Not chkDefineItem(.SslPortNo, objDefObject.SslPortNo) Then setErrorItem(TCP_SOCKET.SslPortNo)
                If Not chkDefineItem(.AsciiMode, objDefObject.AsciiMode) Then setErrorItem(TCP_SOCKET.AsciiMode)
                If .IsAsciiMode AndAlso Not chkDefineItem(.AsciiModePortNo, objDefObject.AsciiModePortNo) Then setErrorItem(TCP_SOCKET.AsciiModePortNo)
            End If
        End With

        ' Any recorded item, even Enable alone, makes the result False.
        If Validater.ErrorLists.Count > 0 Then Return False
        Return True

    End Function
End Class

End Namespace
