' Holds a single Active Directory domain name as text, with a copy and an ordinal, case-sensitive
' comparison of that one field.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth.Parameter


    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryInfo")> _
    Public Class CActiveDirectoryInfo

        Private myActiveDirectoryDomain As String = ""

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#Region "Property"
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property
#End Region

#Region "Copy Function"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CActiveDirectoryInfo

            Dim nRet As New CActiveDirectoryInfo()

            With nRet
                .ActiveDirectoryDomain = ActiveDirectoryDomain
            End With

            Return nRet

        End Function
#End Region

#Region "Equals function"
        ''' <summary>
        ''' Overrides Equals Function.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean
            With objInfo

                ' objInfo must not be Nothing, and this instance's domain must not be Nothing
                ' either, since Equals is called on it.
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

    End Class

End Namespace
