Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace Library
    ''' <summary>What this plug-in adds to the constants it shares with 003.</summary>
    Partial Public Class CConst
        ''' <summary>The function of the device list that stands for the users' information.</summary>
        Public Shared Function GetUserInfoFunctionFolder() As CEnumDefine.EFunction
            Return CEnumDefine.EFunction.UserInfo
        End Function
    End Class
End Namespace
