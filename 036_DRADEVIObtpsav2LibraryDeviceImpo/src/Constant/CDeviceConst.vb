Namespace Constant
''' <summary>
''' 機器インポートライブラリで使用する定数定義クラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceConst

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　PI3502F
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_PI3502F As String = "PI3502"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　DI850
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_DI850 As String = "DI850"
    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　CN3101E
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_CN3101E As String = "CN3101E"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　CN3102Pro
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_CN3102Pro As String = "CN3102Pro"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　DI3510F
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_DI3510F As String = "DI3510"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　TSS2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_TSS2 As String = "TSS2"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　ARMADA
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_ARMADA As String = "ARMADA"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　8050
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_8050 As String = "8050"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　TERRA
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_TERRA As String = "TERRA"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　A4MFCS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_A4MFCS As String = "A4MFCS"

    ''' <summary>
    ''' 機器インポートライブラリで使用する定数[機器名]　NDL3S4S
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OLD_DEVICE_NDL3S4S As String = "NDL3S4S"

End Class
End Namespace
