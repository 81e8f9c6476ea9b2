' Holds a single NTLM domain string for XML serialization, starting empty, with Copy and Equals
' over that one value.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CNtlmInfo
    #Region " Member Variables "
       Private myNtlmDomain As String = ""
    #End Region

    #Region " Properties "
       Public Property NtlmDomain() As String
          Get
             Return myNtlmDomain
          End Get
          Set( ByVal Value As String )
             myNtlmDomain = Value
          End Set
       End Property
    #End Region

    #Region " Methods "
       Public Function Copy() As CNtlmInfo
          Dim objNtlmInfo As New CNtlmInfo
          With objNtlmInfo
             .NtlmDomain = Me.NtlmDomain
          End With
          Return objNtlmInfo
       End Function

       ''' <summary>
       ''' The comparison is ordinal and case-sensitive, so domains that differ only in letter case,
       ''' such as CORP and corp, compare unequal. objInfo must not be Nothing.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CNtlmInfo ) As Boolean
          With objInfo
             If ( Me.NtlmDomain.Equals( objInfo.NtlmDomain ) = False ) Then
                Return False
             End If

          End With
          Return True
       End Function

    #End Region
    End Class
End Namespace
