' Stores a certificate's validity bounds as two unparsed strings. The class provides Copy, a
' field-by-field Equals and a display helper that joins the two bounds.
Imports System.Xml.Serialization
Namespace AdminInfo.Certificate
    ''' Device内部の情報
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV67.Device.AdminInfo.Certificate")> _
    Public Class CCertificateInfValidity

        Private mynotBefore As String
        Public Property notBefore() As String
            Get
                Return (mynotBefore)
            End Get
            Set(ByVal Value As String)
                mynotBefore = Value
            End Set
        End Property

        Private mynotAfter As String
        Public Property notAfter() As String
            Get
                Return (mynotAfter)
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
            Dim objResult As New CCertificateInfValidity()
            With objResult
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With
            Return (objResult)
        End Function
        ''' <summary>
        ''' Uses an exact ordinal string comparison of notBefore, then notAfter. A Nothing argument
        ''' or a Nothing field on this side throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo
                If (Me.notBefore.Equals(.notBefore) = False) Then Return (False)
                If (Me.notAfter.Equals(.notAfter) = False) Then Return (False)
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' Joins the bounds with " - ", so notBefore "S" and notAfter "E" give "S - E". VB's &amp;
        ''' operator treats a Nothing field as empty text, so this method does not throw when a
        ''' field is Nothing.
        ''' </summary>
        Public Function GetTerm() As String
            Return (mynotBefore & " - " & mynotAfter)
        End Function
    End Class
End Namespace
