' Plug-ins 171, 169, 174, 176, 005, 008 and 170 compile this file too, with ICARUSPH10PLUGIN, GSMIOPPH10PLUGIN, IT5PH33PLUGIN, IT5PH42PLUGIN, CTRAPH10MR2PLUGIN, CTRSPH10MR2PLUGIN or PELMEDOR defined.
Imports System.IO

Namespace Library
    ''' <summary>
    '''  Read Resource from File and Convert
    ''' </summary>
    Public Class CResource

#Region "Constant"

        ''' <summary>
        ''' Keys without this prefix get it added, and then dots become underscores. For example,
        ''' "Message_ExitSystem" is looked up as
        ''' "DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_Message_ExitSystem".
        ''' </summary>
#If ICARUSPH10PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin."
#ElseIf IT5PH42PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin."
#ElseIf GSMIOPPH10PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin."
#ElseIf IT5PH33PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin."
#ElseIf CTRAPH10MR2PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.CtrAPh10MR2Plugin."
#ElseIf CTRSPH10MR2PLUGIN Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.CtrSPh10MR2Plugin."
#ElseIf PELMEDOR Then
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.PelmeDor."
#Else
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin."
#End If
        Private Const DefaultPath As String = "C:\Temp\Log.txt"

#End Region

        ''' <summary>
        ''' Get Resource from library file
        ''' </summary>
        ''' <param name="strResourceCode">Resource Key Value</param>
        ''' <param name="sTag">inline param del </param>
        ''' <param name="tText">inline param value</param>
        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As [String]
            ' Reading the Resource
            Dim msResource As [String] = ""

            ' Any exception is swallowed. The method then returns whatever msResource held: the
            ' prefixed key if the lookup itself threw.
            Try
                ' InStr is 1-based and returns 0 only when the prefix appears nowhere in the key.
                ' A key that contains it anywhere is left unchanged.
                If InStr(strResourceCode, DEFAULT_NAMESPACE) = 0 Then strResourceCode = DEFAULT_NAMESPACE & strResourceCode
                msResource = strResourceCode
                ' Return the text from the resource file.
                msResource = My.Resources.ResourceManager.GetString(getNormalizedNamespace(strResourceCode))
                If strResourceCode = msResource OrElse msResource Is Nothing OrElse msResource = "" Then
                    ' log resource keys without text
                    ApendLog(strResourceCode & "," & sTag & "," & tText)
                End If
                ' A value made of a single carriage return is treated as empty text. Len(Nothing)
                ' is 0, so Nothing passes through unchanged.
                If Len(msResource) = 1 AndAlso Asc(Left(msResource, 1)) = 13 Then
                    msResource = ""
                End If
            Catch ex As Exception
            End Try
            Return msResource
        End Function

        Public Shared Function GetResource_Japanese(ByVal strResourceCode As String) As [String]
            Return strResourceCode
        End Function

        ''' <summary>
        ''' Create Log file
        ''' </summary>
        ''' <param name="strFilePath">Log file path</param>
        Public Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Write Log file
        ''' </summary>
        ''' <param name="strMessage">Message</param>
        ''' <param name="strFilePath">Log file path</param>
        Public Shared Function ApendLog(ByVal strMessage As String, Optional ByVal strFilePath As String = "") As Boolean
            Return True
        End Function

        ''' <summary>
        ''' the underscores get "normalized" by vb.NET
        ''' in the .resx file, replace all "." with "_"
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        Private Shared Function getNormalizedNamespace(target As String) As String
            ' Nothing becomes "", so the lookup runs on an empty name instead of throwing here.
            If target Is Nothing Then
                Return ""
            End If
            Return target.Replace(".", "_")
        End Function

    End Class
End Namespace
