Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Transfer

    ''' <summary>
    ''' Data dragged or copied between device windows.
    ''' </summary>
    Public Class CDragData

        ''' <summary>
        ''' Kind of device the data comes from.
        ''' </summary>
        Public Enum ETransferDeviceType
            ABBR
            SDE
        End Enum

    End Class

End Namespace
