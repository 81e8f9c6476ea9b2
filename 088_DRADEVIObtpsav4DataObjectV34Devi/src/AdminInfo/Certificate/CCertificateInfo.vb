' Holds certificate details as plain strings for XML serialization: a validity period in one class
' and the subject public key fields in the other. Each class keeps its values in private fields
' that start as empty strings and exposes them through read/write properties. Copy builds a new
' object field by field, and the typed Equals compares every field in declaration order and stops
' at the first difference. GetTerm joins the two validity bounds into one display string.
Namespace AdminInfo.Certificate
  ''' <summary>
  ''' XmlSerializer uses this namespace for the type, so changing it changes the XML that is written
  ''' and the XML expected on read.
  ''' </summary>
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Certificate")> _
Public Class CCertificateInfValidity

#Region "Properties"

    ''' <summary>
    ''' Starts as an empty string, so Equals and GetTerm work on a fresh object without a null
    ''' check; setting this property to Nothing makes this object's Equals throw.
    ''' </summary>
    Private mynotBefore As String = ""
    Public Property notBefore() As String
        Get
            Return mynotBefore
        End Get
        Set(ByVal Value As String)
            mynotBefore = Value
        End Set
    End Property

    Private mynotAfter As String = ""
    Public Property notAfter() As String
        Get
            Return mynotAfter
        End Get
        Set(ByVal Value As String)
            mynotAfter = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.new()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Strings are immutable, so the new object's state is independent: later sets on either object
    ''' do not affect the other.
    ''' </summary>
    Public Function Copy() As CCertificateInfValidity
        Dim objInfo As CCertificateInfValidity = New Certificate.CCertificateInfValidity

        With objInfo
            .notBefore = Me.notBefore
            .notAfter = Me.notAfter
        End With

        Return objInfo
    End Function

#End Region

#Region "overloads Function"

    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

        ' Compares with String.Equals, which is ordinal and case-sensitive; a Nothing argument
        ' throws NullReferenceException at the first member access. As an Overloads rather than an
        ' Overrides, it runs only when the argument is typed as CCertificateInfValidity; through
        ' an Object reference the inherited reference comparison applies.
        With objInfo
            If Not Me.notBefore.Equals(.notBefore) Then
                Return False
            End If
            If Not Me.notAfter.Equals(.notAfter) Then
                Return False
            End If
            Return True
        End With

    End Function

    ''' <summary>
    ''' validity term as text
    ''' </summary>
    ''' <returns>notBefore - notAfter</returns>
    Public Overloads Function GetTerm() As String
        ' Reads the fields directly, so with notBefore "X" and notAfter "Y" the result is "X - Y".
        Return (mynotBefore & " - " & mynotAfter)
    End Function
#End Region

End Class


''' <summary>
''' Shares the validity class's XML namespace, so both certificate parts serialize under one
''' namespace.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Certificate")> _
Public Class CSubjectPublicKeyInfo

#Region "Properties"

    Private myAlgorithm As String = ""
    Public Property Algorithm() As String
        Get
            Return myAlgorithm
        End Get
        Set(ByVal Value As String)
            myAlgorithm = Value
        End Set
    End Property

    Private mySubjectPublicKey As String = ""
    Public Property SubjectPublicKey() As String
        Get
            Return mySubjectPublicKey
        End Get
        Set(ByVal Value As String)
            mySubjectPublicKey = Value
        End Set
    End Property

    Private myIssuerUniqueID As String = ""
    Public Property IssuerUniqueID() As String
        Get
            Return myIssuerUniqueID
        End Get
        Set(ByVal Value As String)
            myIssuerUniqueID = Value
        End Set
    End Property

    Private mySubjectUniqueID As String = ""
    Public Property SubjectUniqueID() As String
        Get
            Return mySubjectUniqueID
        End Get
        Set(ByVal Value As String)
            mySubjectUniqueID = Value
        End Set
    End Property

    Private myExtension As String = ""
    Public Property Extension() As String
        Get
            Return myExtension
        End Get
        Set(ByVal Value As String)
            myExtension = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.new()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies all five string fields; a field added to the class must also be added here and in
    ''' Equals, or copies and comparisons will ignore it.
    ''' </summary>
    Public Function Copy() As CSubjectPublicKeyInfo
        Dim objInfo As CSubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo

        With objInfo
            .Algorithm = Me.Algorithm
            .SubjectPublicKey = Me.SubjectPublicKey
            .IssuerUniqueID = Me.IssuerUniqueID
            .SubjectUniqueID = Me.SubjectUniqueID
            .Extension = Me.Extension
        End With

        Return objInfo
    End Function
#End Region

#Region "overloads Function"

    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

        ' Checks the five fields in declaration order and returns at the first mismatch; a Nothing
        ' argument throws instead of returning False, unlike the collection classes' Equals.
        With objInfo

            If Not Me.Algorithm.Equals(.Algorithm) Then
                Return False
            End If

            If Not Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
                Return False
            End If

            If Not Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
                Return False
            End If

            If Not Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
                Return False
            End If

            If Not Me.Extension.Equals(.Extension) Then
                Return False
            End If

            Return True
        End With

    End Function

#End Region

End Class
End Namespace
