' SdkLibV55's own: SdkLibV63 (113), SdkLibV62 and SdkLibV422 (071), which compile this folder's other files, leave it out.
#If Not SDKLIBV63 AndAlso Not SDKLIBV62 AndAlso Not SDKLIBV422 Then
Namespace SdkLibV55.Gui.Utility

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
#End If
