' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#If SDKLIBV613 Then
Namespace SdkLibV613.Gui.Utility
#Else
Namespace SdkLibV611.Gui.Utility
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
