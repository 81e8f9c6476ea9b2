Namespace Data.Info.Parameter
    ''' <summary>The settings every import shares: its owner window, titles, help and where the server list is kept.</summary>
    Public Class CCommonSetting
        Public Property ParentForm() As Form
        Public Property MessageBoxTitle() As String = ""
        Public Property HelpPath() As String = ""
        ''' <summary>True makes full-width characters an error.</summary>
        Public Property IsJapan() As Boolean
        Public Property RegistryHKEYPlace() As Constant.Fixed.ERegistryHKEYPlace
        ''' <summary>The subkey under RegistryHKEYPlace, without a leading backslash.</summary>
        Public Property RegistryPath() As String = ""
    End Class
End Namespace
