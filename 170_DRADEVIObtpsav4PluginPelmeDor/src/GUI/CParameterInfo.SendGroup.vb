Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>The send group of scan destinations, as the device data names it.</summary>
        Private Const SEND_SCAN As String = "Scan"

    End Class
End Namespace
