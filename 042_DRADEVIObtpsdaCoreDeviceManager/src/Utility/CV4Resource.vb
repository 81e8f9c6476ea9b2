Namespace Utility
    ''' <summary>
    ''' Texts of the program, from CV4Resource.resx. Nothing for an unknown ID.
    ''' </summary>
    Public Class CV4Resource
        Private Shared m_ResourceManager As New System.Resources.ResourceManager(GetType(CV4Resource))

        Public Shared Function GetResource(ByVal id As String) As String
            Return m_ResourceManager.GetString(id)
        End Function
    End Class
End Namespace
