' Holds a certificate's validity period as two strings, the start in notBefore and the end in
' notAfter, kept as text without parsing. Copy and Equals treat them as plain strings. GetTerm
' joins them into one display string.
Namespace AdminInfo.Certificate

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity

        '================================================================================
        '   Declare variables
        '================================================================================
        Private mynotBefore As String
        Private mynotAfter As String

#Region " Utilities "

        ''' <summary>
        ''' XmlSerializer uses property names as element names by default, so renaming these
        ''' lowercase properties changes the XML they read and write.
        ''' </summary>
        Public Property notBefore() As String
            Get
                Return Me.mynotBefore
            End Get
            Set(ByVal Value As String)
                Me.mynotBefore = Value
            End Set
        End Property

        Public Property notAfter() As String
            Get
                Return Me.mynotAfter
            End Get
            Set(ByVal Value As String)
                Me.mynotAfter = Value
            End Set
        End Property

        Public Sub New()
            '=== Utilities ===
            mynotBefore = ""
            mynotAfter = ""
        End Sub

#End Region

#Region " Copy "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CCertificateInfValidity
            Dim CCertificate As New CCertificateInfValidity

            With CCertificate
                .notBefore = Me.notBefore
                .notAfter = Me.notAfter
            End With

            Return CCertificate
        End Function

#End Region

#Region " Equals "

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
            With objInfo

                ' This is a text comparison, so the same moment written in two formats counts as
                ' different; a Nothing notBefore on this side throws.
                If Not Me.notBefore.Equals(.notBefore) Then Return False
                If Not Me.notAfter.Equals(.notAfter) Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Joins the fields directly with " - " between them: notBefore "X" and notAfter "Y" give
        ''' "X - Y", and with both empty, as after New, the result is " - ". The &amp; operator
        ''' treats a Nothing field as an empty string, so this does not throw.
        ''' </summary>
        Public Function GetTerm() As String
            Return mynotBefore & " - " & mynotAfter
        End Function
    End Class
End Namespace
