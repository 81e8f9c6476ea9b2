' Groups a CDeviceNameAddrSetting object with a KeyMode string as one part of the permanent
' administrator configuration. The constructor sets both fields. Copy deep-copies the nested
' object through its own Copy while sharing the immutable KeyMode string, and Equals compares the
' nested object first and then KeyMode.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------------------
    ''' <summary>
    ''' 【管理者設定(Permanent) - SystemPermanentSetting】
    ''' </summary>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------------------
    Public Class CSystemPermanentSetting
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting
        Private myKeyMode As String

        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal Value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = Value
            End Set
        End Property
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal Value As String)
                myKeyMode = Value
            End Set
        End Property
        ''' <summary>
        ''' Both fields start non-Nothing, which Copy and Equals need because they call members on
        ''' them without checks; KeyMode starts as an empty string.
        ''' </summary>
        Public Sub New()
            myDeviceNameAddrSetting = New CDeviceNameAddrSetting
            myKeyMode = ""
        End Sub
        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容を全てコピーしたインスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Copy() As CSystemPermanentSetting
            Dim newobjInfo As New CSystemPermanentSetting
            With newobjInfo
                ' Uses the nested Copy so that later edits to the returned object do not reach
                ' this instance's DeviceNameAddrSetting.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
                .KeyMode = Me.KeyMode
            End With
            Return newobjInfo
        End Function

        ''' -----------------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容が一致しているかを返します。
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>一致している場合はTrue、一致しない場合はFalse</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' Overloads Object.Equals with a typed parameter. KeyMode uses ordinal, case-sensitive
            ' comparison, so "" and Nothing differ, and a Nothing KeyMode on this instance throws.
            With objInfo
                If Not DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not KeyMode.Equals(.KeyMode) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
