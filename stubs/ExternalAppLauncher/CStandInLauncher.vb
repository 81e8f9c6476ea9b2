' Stand-in for an external application that the device manager starts for a device: the real ones
' (HDD backup, copy protection, font and log management utilities) are outside programs. It takes
' every device, and Execute appends what it was given to ExternalAppLauncher.log in the program's
' log folder (%LOCALAPPDATA%\DRADEVIO\PSDA\Data\Log).
Imports System.IO
Imports DRADEVIO.bt.psa.v3.ExternalAppInterface.InterfaceDefine

Public Class CStandInLauncher
    Implements IExternalAppLauncher

    Public Shared ReadOnly LogFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DRADEVIO", "PSDA", "Data", "Log", "ExternalAppLauncher.log")

    Public ReadOnly Property ApplicationName As String Implements IExternalAppLauncher.ApplicationName
        Get
            Return "Stand-in external application"
        End Get
    End Property

    Public ReadOnly Property RegistryName As String Implements IExternalAppLauncher.RegistryName
        Get
            Return "StandInExternalApplication"
        End Get
    End Property

    Public Property Language As String = "ENU" Implements IExternalAppLauncher.Language

    Public ReadOnly Property LastError As IExternalAppLauncher.EEXECUTE_ERROR Implements IExternalAppLauncher.LastError
        Get
            Return IExternalAppLauncher.EEXECUTE_ERROR.NONE
        End Get
    End Property

    Public Function Installed() As Boolean Implements IExternalAppLauncher.Installed
        Return True
    End Function

    Public Function CanLaunch(ByVal _SysOID As String, ByVal _OpenApiVersion As String) As Boolean Implements IExternalAppLauncher.CanLaunch
        Return True
    End Function

    Public Sub Execute(ByVal HostAddress As String, ByVal RegisterName As String, ByVal MacAddress As String, ByVal SetPassword As Boolean, ByVal Password As String) Implements IExternalAppLauncher.Execute
        Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
        File.AppendAllText(LogFile, String.Join(vbTab, DateTime.Now.ToString("s"), HostAddress, RegisterName, MacAddress, SetPassword.ToString(), If(SetPassword, Password, "")) & Environment.NewLine)
    End Sub

End Class
