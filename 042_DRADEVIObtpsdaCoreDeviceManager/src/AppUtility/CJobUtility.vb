' Hands out job IDs made of the class's 14-digit local start time followed by a six-digit counter
' shared by all callers, so the first ID ends in 000001.
Namespace AppUtility
    Public Class CJobUtility

#Region "Public Function"
        Private Shared m_StartupDateTime As String
        Private Shared m_SequenceNumber As Int64

        Shared Sub New()
            Dim dt As DateTime = Now
            m_StartupDateTime = _
            String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}", dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
            m_SequenceNumber = 0
        End Sub

        Public Shared Function GetJobID() As String
            m_SequenceNumber = m_SequenceNumber + 1
            Return String.Format("{0}{1:D6}", m_StartupDateTime, m_SequenceNumber)
        End Function
#End Region	'Public Function

    End Class
End Namespace
