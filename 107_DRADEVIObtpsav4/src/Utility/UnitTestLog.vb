Namespace Utility

    ''' <summary>
    ''' Trace output for errors the parsers swallow (CMessageUtility.SetUserAuthData).
    ''' </summary>
    Public Class UnitTestLog

        Public Shared Sub Write(ByVal text As String)
            Trace.WriteLine(text)
        End Sub

    End Class

End Namespace
