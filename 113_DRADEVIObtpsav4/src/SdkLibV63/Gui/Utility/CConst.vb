' Shared by SdkLibV63 (113) and SdkLibV62: each compiles this file, SdkLibV62 with SDKLIBV62 defined.
#If SDKLIBV62 Then
Namespace SdkLibV62.Gui.Utility
#Else
Namespace SdkLibV63.Gui.Utility
#End If

    ''' <summary>
    ''' Constants that the bulk-copy task reads.
    ''' </summary>
    Public Class CConst

        ''' <summary>
        ''' The application options the plugins read: &lt;LocalApplicationData&gt;\DRADEVIO\PSDA\Systemdata\AppOption.xml.
        ''' </summary>
        Public Shared APPOPTION_FILE_NAME As String = String.Format("{0}\Systemdata\AppOption.xml", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\DRADEVIO\PSDA")

    End Class

End Namespace
