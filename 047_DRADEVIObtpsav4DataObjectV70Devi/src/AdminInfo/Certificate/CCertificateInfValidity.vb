' Holds two free-form strings, notBefore and notAfter, bounding a validity period, with Copy,
' Equals and a joined display form.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity
#Region " Field "
        ''' <summary>
        ''' These are raw strings; no date parsing or ordering check happens here, so either bound
        ''' may hold any text.
        ''' </summary>
        Private mynotBefore As String = ""
        Private mynotAfter As String = ""
#End Region

#Region " Prop"
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal value As String)
                mynotBefore = value
            End Set
        End Property
        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal value As String)
                mynotAfter = value
            End Set
        End Property
#End Region

#Region " Method "
        Public Function Copy() As CCertificateInfValidity
            Dim objResult As New CCertificateInfValidity()
            objResult.notBefore = Me.notBefore
            objResult.notAfter = Me.notAfter

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing; both strings are compared by exact, case-sensitive
            ' text.
            With objInfo
                If Me.notBefore.Equals(.notBefore) = False Then
                    Return False
                End If
                If Me.notAfter.Equals(.notAfter) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Function GetTerm() As String
            ' Joins the two bounds with " - ". For example, notBefore "X" and notAfter "Y" give "X
            ' - Y"; with both empty the result is " - ".
            Return mynotBefore & " - " & mynotAfter
        End Function

#End Region

    End Class
End Namespace
