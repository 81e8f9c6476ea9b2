' Holds the subject public key part of a certificate: its algorithm, key, issuer and subject
' unique IDs, and an extension, all as strings. The constructor sets every field to an empty
' string. Copy transfers all five values to a new object. Equals compares them in declaration
' order and stops at the first difference.
Namespace AdminInfo.Certificate

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Certificate")> Public Class CSubjectPublicKeyInfo
#Region " Declare variables "

        ''' <summary>
        ''' All values are kept as text and nothing here decodes the key or the IDs, so two
        ''' different encodings of the same key compare as different.
        ''' </summary>
        Private myAlgorithm As String
        Private mySubjectPublicKey As String
        Private myIssuerUniqueID As String
        Private mySubjectUniqueID As String
        Private myExtension As String

#End Region

#Region " Utilities "

        Public Property Algorithm() As String
            Get
                Return Me.myAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.myAlgorithm = Value
            End Set
        End Property

        Public Property SubjectPublicKey() As String
            Get
                Return Me.mySubjectPublicKey
            End Get
            Set(ByVal Value As String)
                Me.mySubjectPublicKey = Value
            End Set
        End Property

        Public Property IssuerUniqueID() As String
            Get
                Return Me.myIssuerUniqueID
            End Get
            Set(ByVal Value As String)
                Me.myIssuerUniqueID = Value
            End Set
        End Property

        Public Property SubjectUniqueID() As String
            Get
                Return Me.mySubjectUniqueID
            End Get
            Set(ByVal Value As String)
                Me.mySubjectUniqueID = Value
            End Set
        End Property

        Public Property Extension() As String
            Get
                Return Me.myExtension
            End Get
            Set(ByVal Value As String)
                Me.myExtension = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings rather than Nothing let Equals call String.Equals on every field of a
        ''' fresh object without a null check.
        ''' </summary>
        Public Sub New()
            myAlgorithm = ""
            mySubjectPublicKey = ""
            myIssuerUniqueID = ""
            mySubjectUniqueID = ""
            myExtension = ""
        End Sub

#End Region

#Region " Copy "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CSubjectPublicKeyInfo
            Dim CSubjectPublicKey As New CSubjectPublicKeyInfo

            With CSubjectPublicKey
                ' Copying string references is enough because strings cannot be changed in place;
                ' after Copy, setting a property on either object leaves the other untouched.
                .Algorithm = Me.Algorithm
                .SubjectPublicKey = Me.SubjectPublicKey
                .IssuerUniqueID = Me.IssuerUniqueID
                .SubjectUniqueID = Me.SubjectUniqueID
                .Extension = Me.Extension
            End With

            Return CSubjectPublicKey
        End Function

#End Region

#Region " Equals "

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

            With objInfo

                ' Checks run in the order Algorithm, SubjectPublicKey, IssuerUniqueID,
                ' SubjectUniqueID, Extension. All are ordinal and case-sensitive, so a key that
                ' differs only in letter case compares unequal; objInfo must not be Nothing.
                If Not Me.Algorithm.Equals(.Algorithm) Then Return False
                If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then Return False
                If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then Return False
                If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then Return False
                If Not Me.Extension.Equals(.Extension) Then Return False

            End With

            Return True

        End Function
#End Region

    End Class

End Namespace
