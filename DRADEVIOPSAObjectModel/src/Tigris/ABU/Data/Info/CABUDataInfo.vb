Namespace Tigris.ABU.Data.Info

    ''' <summary>
    ''' One Tigris address book slot: key information and the destination of its communication
    ''' mode.
    ''' </summary>
    Public Class CABUDataInfo
        Public Property Entry As Boolean
        Public Property EditMode As Common.CTgEnumDefine.EDirtyFlag = Common.CTgEnumDefine.EDirtyFlag.Empty
        Public Property Info As New CABUKeyInfo
        Public Property Abbr As New CABUAbbr
        ''' <summary>The device the slot belongs to</summary>
        Public ReadOnly Property DeviceInformation As Parameter.CABUDeviceInformation

        Public Sub New(ByVal objDeviceInformation As Parameter.CABUDeviceInformation)
            DeviceInformation = objDeviceInformation
        End Sub
    End Class

    ''' <summary>Key information; ComMode names the communication mode, e.g. "PC(SMB)".</summary>
    Public Class CABUKeyInfo
        Public Property MainSub As String = ""
        Public Property OneTouchType As String = ""
        Public Property TanName As String = ""
        Public Property ComMode As String = ""
    End Class

    Public Class CABUAbbr
        Public Property SendInfo As New CSendInfo
    End Class

    ''' <summary>Destination, one block per communication mode.</summary>
    Public Class CSendInfo
        Public Property EmailToPC As New CMailAddress
        Public Property Email As New CMailAddress
        Public Property ScanToServer As New CScanToServer
        Public Property PCSMB As New CPCSMB
        Public Property G3 As New CG3
        Public Property Scanner As New CScanner
    End Class

    Public Class CMailAddress
        Public Property Address As String = ""
    End Class

    ''' <summary>FTP server; ProxyUse and PassiveMode hold Yes/No, Anonymous ON/OFF.</summary>
    Public Class CScanToServer
        Public Property IP_Address As String = ""
        Public Property Directory As String = ""
        Public Property LoginName As String = ""
        Public Property LoginPassWord As String = ""
        Public Property PortNumber As String = ""
        Public Property ProxyUse As String = ""
        Public Property PassiveMode As String = ""
        Public Property Anonymous As String = ""
    End Class

    Public Class CPCSMB
        Public Property IP_HostName As String = ""
        Public Property FilePath As String = ""
        Public Property LoginName As String = ""
        Public Property LoginPassWord As String = ""
    End Class

    Public Class CG3
        Public Property Phone As String = ""
        Public Property InternationalEnabled As Boolean
    End Class

    ''' <summary>Scanner destination; EnCoding holds MH, MR or MMR.</summary>
    Public Class CScanner
        Public Property IP_HostName As String = ""
        Public Property PortNumber As String = ""
        Public Property FileType As String = ""
        Public Property EnCoding As String = ""
    End Class

End Namespace
