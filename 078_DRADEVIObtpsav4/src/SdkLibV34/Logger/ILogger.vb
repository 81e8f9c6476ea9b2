' Shared by the v4 SdkLibs: SdkLibV322 (107) SdkLibV40, SdkLibV401 and SdkLibV345 compile this file too, with SDKLIBV322, SDKLIBV40, SDKLIBV401 or SDKLIBV345 defined.
#If SDKLIBV322 Then
Namespace SdkLibV322.Logger
#ElseIf SDKLIBV40 Then
Namespace SdkLibV40.Logger
#ElseIf SDKLIBV401 Then
Namespace SdkLibV401.Logger
#ElseIf SDKLIBV345 Then
Namespace SdkLibV345.Logger
#Else
Namespace SdkLibV34.Logger
#End If

    ''' <summary>
    ''' The log a sequence writes: requests and replies (XmlLog), the user's result lines
    ''' (UserLog) and the header and footer of a run.
    ''' </summary>
    Public Interface ILogger

        ReadOnly Property FileName() As String

        Sub XmlLog(ByVal tag As String, ByVal xml As String)

        Sub UserLog(ByVal hostAddress As String, ByVal modelName As String, ByVal message As String, Optional ByVal level As String = "I")

        Sub LogHeader(ByVal message As String)

        Sub LogFooter(ByVal message As String)

        Sub Close()

    End Interface

End Namespace
