' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Namespace SdkLibV67.Gui.Utility
#Else
Namespace SdkLibV66.Gui.Utility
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
