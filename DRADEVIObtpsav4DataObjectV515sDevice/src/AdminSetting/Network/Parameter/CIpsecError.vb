' Wraps one error list so it serializes under the IpsecError element name. Copy returns a new
' wrapper holding the list's own Copy, and Equals hands the comparison to the list's Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="IpsecError")>
    Public Class CIpsecError

#Region "Field"
        Private myIpsecErrorList As New CIpsecErrorList
#End Region

#Region "Property"
        Public Property IpsecErrorList() As CIpsecErrorList
            Get
                Return myIpsecErrorList
            End Get
            Set(ByVal value As CIpsecErrorList)
                myIpsecErrorList = value
            End Set
        End Property

#End Region

        Public Function Copy() As CIpsecError
            Dim cpy As New CIpsecError

            With cpy
                .IpsecErrorList = IpsecErrorList.Copy
            End With

            Return cpy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because its list is read before any comparison; this
        ''' instance's list must not be Nothing either.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpsecError) As Boolean
            With objInfo
                If Not IpsecErrorList.Equals(.IpsecErrorList) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
