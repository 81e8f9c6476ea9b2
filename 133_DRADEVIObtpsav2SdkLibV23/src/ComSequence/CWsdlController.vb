' Looks for a cached WSDL file at dataFolder\WsdlCache\hostAddress\wsdlFileName, returning True
' with that host folder in outFolder, otherwise False with outFolder empty.
Imports System.IO
Namespace ComSequence
    Public Class CWsdlController
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            Dim infWsdlFolder As String = dataFolder & "\WsdlCache\" & hostAddress
            Dim WsdlInfFile As String = infWsdlFolder & "\" & wsdlFileName

            If File.Exists(WsdlInfFile) Then
                outFolder = infWsdlFolder
                Return True
            Else
                outFolder = ""
                Return False
            End If
        End Function

    End Class
End Namespace
