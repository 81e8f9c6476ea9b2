Imports System.Xml.Serialization

Namespace AdminInfo.Certificate

    ''' <summary>
    ''' Validity period of a certificate, held as raw text. Neither value is parsed as a date or
    ''' checked for order.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

#Region "Member Variables and Attributes"
        ''' <summary>
        ''' Starts non-Nothing because Equals calls a method on it. Neither property may be set to
        ''' Nothing.
        ''' </summary>
        Private mynotBefore As String = ""
        Public Property notBefore() As String
            Get
                Return Me.mynotBefore
            End Get
            Set(ByVal value As String)
                Me.mynotBefore = value
            End Set
        End Property

        Private mynotAfter As String = ""
        Public Property notAfter() As String
            Get
                Return Me.mynotAfter
            End Get
            Set(ByVal value As String)
                Me.mynotAfter = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCertificateInfValidity
            Dim retInfo As New CCertificateInfValidity
            With retInfo
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            ' objInfo must not be Nothing. Both values are compared exactly and case-sensitively
            ' as text.
            With objInfo
                If Not Me.notBefore.Equals(.notBefore) Then Return False
                If Not Me.notAfter.Equals(.notAfter) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Gets a term.
        ''' </summary>
        ''' <returns>A term</returns>
        ''' <remarks></remarks>
        Public Function GetTerm() As String
            ' Joins the two values unchanged with " - ". For example, a notBefore of "X" and a
            ' notAfter of "Y" give "X - Y".
            Return (Me.mynotBefore + " - " + Me.mynotAfter)
        End Function

#End Region


    End Class

End Namespace
