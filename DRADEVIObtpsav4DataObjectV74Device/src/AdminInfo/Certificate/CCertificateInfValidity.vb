' Holds a certificate validity period as two raw strings, notBefore and notAfter, and offers
' copying, comparison and a one-line display form. The strings are never parsed, so no date format
' is checked.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        ' Member Variables
        Private mynotBefore As String
        Private mynotAfter As String

        ' Properties
        Public Property notBefore() As String
            Get
                Return mynotBefore
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        Public Property notAfter() As String
            Get
                Return mynotAfter
            End Get
            Set(ByVal Value As String)
                mynotAfter = Value
            End Set
        End Property

        Public Sub New()
            mynotBefore = ""
            mynotAfter = ""
        End Sub

        Public Function Copy() As CCertificateInfValidity
            Dim _obj As CCertificateInfValidity = New CCertificateInfValidity
            With Me
                _obj.notBefore = .notBefore
                _obj.notAfter = .notAfter
            End With

            Return _obj
        End Function

        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so the same instant written in two
                ' formats counts as different.
                If Me.notBefore.Equals(.notBefore) = False Then Return False
                If Me.notAfter.Equals(.notAfter) = False Then Return False
            End With
            Return True
        End Function

        Public Function GetTerm() As String
            ' Joins the two bounds with " - ". With notBefore "A" and notAfter "B" the result is
            ' "A - B", and the constructor defaults give " - ". The & operator treats a Nothing
            ' operand as empty, so this does not throw.
            Return Me.mynotBefore & " - " & Me.mynotAfter
        End Function


    End Class
End Namespace
