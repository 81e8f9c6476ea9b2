Namespace Utility
    '+--------------------------------------------------------------------------------------
    ' Class Name: ADsPathUtl
    ' Function: To judge the path of the OU exist or not
    ' Create Date: Oct/25/2005
    ' Modify Date: Dec/20/2006
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class ADsPathUtl

        '****************************************************************************
        '    Function: ToOU
        '    Param:
        '        in: strADsPath
        '    Return:
        '        out: "" - false
        '        others - the path of the OU
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     Oct/25/2005
        '                 [  Add  ]
        '****************************************************************************
        Public Shared Function ToOU(ByVal strADsPath As String) As String
            Try
                '1. Judge the path is null or not
                If strADsPath = "" Then Return ""

                '2. Judge if the path of OU exists
                Dim intOUIndex As Integer = strADsPath.ToUpper.IndexOf(",ou=".ToUpper)
                If intOUIndex < 0 Then Return ""

                '3. Get the path of OU
                Dim strOU As String = ""
                Dim bolIsJumpOver As Boolean
                Dim i As Integer
                For i = intOUIndex + 4 To strADsPath.Length - 1
                    Dim strTempADsPath As String = strADsPath.Substring(i, 1)
                    If bolIsJumpOver Then
                        strOU &= strTempADsPath
                        bolIsJumpOver = False
                    Else
                        Select Case strTempADsPath
                            Case ","
                                Exit For
                            Case "\"
                                bolIsJumpOver = True
                            Case Else
                                strOU &= strTempADsPath
                        End Select
                    End If
                Next
                Return strOU
            Catch ex As Exception
                Return ""
            End Try
        End Function

    End Class
End Namespace
