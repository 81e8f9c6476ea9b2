' Holds the start and end of a certificate's validity as two text values, serialised in the XML
' namespace DataObjectV60.Device.AdminInfo.Certificate, with Copy, Equals and a GetTerm helper
' that joins the two values into one string.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
    <XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity
        ''' <summary>
        ''' Both bounds start as empty strings and are stored as received, without parsing, so any
        ''' date format passes through unchanged.
        ''' </summary>
        Dim mynotBefore As String = ""
        Public Property notBefore As String
            Get
                Return Me.mynotBefore
            End Get
            Set(ByVal Value As String)
                Me.mynotBefore = Value
            End Set
        End Property

        Dim mynotAfter As String = ""
        Public Property notAfter As String
            Get
                Return Me.mynotAfter
            End Get
            Set(ByVal Value As String)
                Me.mynotAfter = Value
            End Set
        End Property

#Region "Utility"
        ' Simply copy the instance.
        Public Function Copy() As CCertificateInfValidity
            Dim objInstance As New CCertificateInfValidity

            With objInstance
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return objInstance
        End Function

        ' Check the equality of the instance.
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                ' This is a plain ordinal text comparison, so the same moment written in two
                ' formats counts as different.
                If Me.notBefore.Equals(.notBefore) = False Then Return False
                If Me.notAfter.Equals(.notAfter) = False Then Return False
            End With

            Return True          ' agree
        End Function

#End Region
        ''' <summary>
        ''' Joins the two bounds with " - ", so "A" and "B" give "A - B", and two empty bounds give
        ''' " - ".
        ''' </summary>
        Public Function GetTerm() As String
            Return Me.mynotBefore & " - " & Me.mynotAfter
        End Function
    End Class
End Namespace
