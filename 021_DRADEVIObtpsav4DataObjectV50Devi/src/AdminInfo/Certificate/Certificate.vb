' Defines XML-serializable device-administration records: a certificate validity period, subject
' public key fields, a typed list of external certificate records, and an IEEE 802.1x connection
' and authentication status. Each class holds plain strings or child objects. Each offers Copy,
' which builds a new instance field by field, and a typed Equals overload, which compares field by
' field and stops at the first difference. The list class derives from CollectionBase, stores
' items in its inner List and casts them on read. No setter validates its value, so the status
' constants only name expected values and are not enforced.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
#Region "Information"
#End Region

#Region "Option"
#End Region

#Region "Enumeration"
#End Region

#Region "Validity Class"
  ''' <summary>
  ''' XmlSerializer reads and writes this type in the namespace given here, so changing it changes
  ''' the XML the type accepts and produces.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Certificate")> _
  Public Class CCertificateInfValidity
#Region "Constant"
#End Region
#Region "Variable"
    ''' <summary>
    ''' Both bounds start as empty strings rather than Nothing, so Equals can call string methods on
    ''' them straight after construction.
    ''' </summary>
    Dim mynotBefore As String = ""
    Dim mynotAfter As String = ""
#End Region
#Region "Property"
    Public Property notBefore() As String
      Get
        Return Me.mynotBefore
      End Get
      Set(ByVal value As String)
        Me.mynotBefore = value
      End Set
    End Property
    Public Property notAfter() As String
      Get
        Return Me.mynotAfter
      End Get
      Set(ByVal value As String)
        Me.mynotAfter = value
      End Set
    End Property
#End Region
#Region "Constructor and Destructor"
#End Region
#Region "Method"
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CCertificateInfValidity
      Dim objInfo As New CCertificateInfValidity()
      With objInfo
        .notBefore = Me.notBefore
        .notAfter = Me.notAfter
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
      With objInfo
        ' The comparison is ordinal, so values that differ only by case or spacing are unequal;
        ' objInfo must be non-Nothing.
        If Me.notBefore.Equals(.notBefore) = False Then Return False
        If Me.notAfter.Equals(.notAfter) = False Then Return False
      End With
      Return True
    End Function
    ''' <summary>
    ''' Joins the two bounds with a spaced hyphen: notBefore "X" and notAfter "Y" give "X - Y".
    ''' Nothing is parsed or order-checked, so the text comes back exactly as stored.
    ''' </summary>
    Public Function GetTerm() As String
      GetTerm = Me.mynotBefore + " - " + Me.mynotAfter
    End Function
#End Region
  End Class
#End Region

#Region "SubjectPublicKeyInfo Class"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo.Certificate")> _
  Public Class CSubjectPublicKeyInfo
#Region "Constant"
#End Region
#Region "Variable"
    ''' <summary>
    ''' All five fields default to empty strings, so a new instance can be copied or compared
    ''' without null checks.
    ''' </summary>
    Dim myAlgorithm As String = ""
    Dim mySubjectPublicKey As String = ""
    Dim myIssuerUniqueID As String = ""
    Dim mySubjectUniqueID As String = ""
    Dim myExtension As String = ""
#End Region
#Region "Property"
    Public Property Algorithm() As String
      Get
        Return Me.myAlgorithm
      End Get
      Set(ByVal value As String)
        Me.myAlgorithm = value
      End Set
    End Property
    Public Property SubjectPublicKey() As String
      Get
        Return Me.mySubjectPublicKey
      End Get
      Set(ByVal value As String)
        Me.mySubjectPublicKey = value
      End Set
    End Property
    Public Property IssuerUniqueID() As String
      Get
        Return Me.myIssuerUniqueID
      End Get
      Set(ByVal value As String)
        Me.myIssuerUniqueID = value
      End Set
    End Property
    Public Property SubjectUniqueID() As String
      Get
        Return Me.mySubjectUniqueID
      End Get
      Set(ByVal value As String)
        Me.mySubjectUniqueID = value
      End Set
    End Property
    Public Property Extension() As String
      Get
        Return Me.myExtension
      End Get
      Set(ByVal value As String)
        Me.myExtension = value
      End Set
    End Property
#End Region
#Region "Constructor and Destructor"
#End Region
#Region "Method"
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CSubjectPublicKeyInfo
      Dim objInfo As New CSubjectPublicKeyInfo()
      With objInfo
        .Algorithm = Me.Algorithm
        .SubjectPublicKey = Me.SubjectPublicKey
        .IssuerUniqueID = Me.IssuerUniqueID
        .SubjectUniqueID = Me.SubjectUniqueID
        .Extension = Me.Extension
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
      ' Checks the fields in declaration order and returns at the first mismatch, which requires
      ' every property on this side to be non-Nothing.
      With objInfo
        If Me.Algorithm.Equals(.Algorithm) = False Then Return False
        If Me.SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
        If Me.IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
        If Me.SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
        If Me.Extension.Equals(.Extension) = False Then Return False
      End With
      Return True
    End Function
#End Region
  End Class
#End Region
End Namespace

Namespace AdminInfo
#Region "Certificate Class"
  <XmlType(Namespace:="DataObjectV50.Device.AdminInfo")> _
  Public Class CExternalCertificateInfoList
    Inherits System.Collections.CollectionBase

#Region "Constant"
#End Region
#Region "Variable"
#End Region
#Region "Property"
    ''' <summary>
    ''' Indexes the inner List directly, so an index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException from CollectionBase.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
      Get
        Return CType(Me.List(index), ExternalCertificateInfo.CExternalCertificateInfo)
      End Get
      Set(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
        Me.List(index) = value
      End Set
    End Property
#End Region
#Region "Constructor and Destructor"
#End Region
#Region "Method"
    Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
      ' Returns the zero-based position of the new item, which equals the Count before the call.
      Return Me.List.Add(value)
    End Function
    Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
      ' IndexOf, Remove and Contains match through the element's Equals(Object), not through any
      ' typed Equals overload.
      Return Me.List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
      Me.List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
      ' CollectionBase raises ArgumentException when the value is not in the list, instead of
      ' ignoring it.
      Me.List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
      Return Me.List.Contains(value)
    End Function
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CExternalCertificateInfoList
      Dim objInfo As New CExternalCertificateInfoList()
      Dim lngIndex As Integer
      For lngIndex = 0 To Me.Count - 1
        ' Clones each element through its own Copy, so the new list holds new element objects in
        ' the same order; an empty source yields an empty list.
        Call objInfo.Add(Me.Item(lngIndex).Copy)
      Next
      Return (objInfo)
    End Function
    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
      ' A Nothing argument or a differing count returns False before any element is compared.
      If objInfo Is Nothing Then Return False
      If objInfo.Count <> Me.Count Then Return False
      Dim lngIndex As Integer
      For lngIndex = 0 To Me.Count - 1
        ' Compares position by position, so the same items in a different order are unequal; the
        ' argument's element is the receiver of Equals.
        If objInfo.Item(lngIndex).Equals(Me.Item(lngIndex)) = False Then Return False
      Next
      Return True
    End Function
#End Region
  End Class
#End Region

#Region "IEEE802.1x Status Information Class"
  ''' <summary>
  ''' XmlSerializer uses the type name Ieee8021xStatus here instead of the class name.
  ''' </summary>
  <XmlType(TypeName:="Ieee8021xStatus")> _
  Public Class CIeee8021xStatus
#Region "Constant"
    ''' <summary>
    ''' Both groups contain the value "Error", so only the property that holds a value tells which
    ''' status it describes.
    ''' </summary>
    Public Const ConnectStatus_Connected As String = "Connected"
    Public Const ConnectStatus_Adhoc As String = "Adhoc"
    Public Const ConnectStatus_Adhoc80211 As String = "Adhoc80211"
    Public Const ConnectStatus_NotConnected As String = "NotConnected"
    Public Const ConnectStatus_DisConnected As String = "DisConnected"
    Public Const ConnectStatus_Error As String = "Error"
    Public Const AuthenticateStatus_Authenticated As String = "Authenticated"
    Public Const AuthenticateStatus_Authenticateing As String = "Authenticateing"
    Public Const AuthenticateStatus_Waiting As String = "Waiting"
    Public Const AuthenticateStatus_Disabled As String = "Disabled"
    Public Const AuthenticateStatus_Error As String = "Error"
#End Region
#Region "Variable"
    ''' <summary>
    ''' Defaults are empty strings, which match none of the constants above.
    ''' </summary>
    Dim myConnectStatus As String = ""
    Dim myAuthenticateStatus As String = ""
#End Region
#Region "Property"
    Public Property ConnectStatus() As String
      Get
        Return Me.myConnectStatus
      End Get
      Set(ByVal value As String)
        Me.myConnectStatus = value
      End Set
    End Property
    Public Property AuthenticateStatus() As String
      Get
        Return Me.myAuthenticateStatus
      End Get
      Set(ByVal value As String)
        Me.myAuthenticateStatus = value
      End Set
    End Property
#End Region
#Region "Constructor and Destructor"
#End Region
#Region "Method"
    ''' <summary>
    ''' Create a deep copy of this object.
    ''' </summary>
    Public Function Copy() As CIeee8021xStatus
      Dim objInfo As New CIeee8021xStatus()
      With objInfo
        .ConnectStatus = Me.ConnectStatus
        .AuthenticateStatus = Me.AuthenticateStatus
      End With
      Return (objInfo)
    End Function
    ''' <summary>
    ''' Determine whether objInfo equals this object
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIeee8021xStatus) As Boolean
      With objInfo
        If Me.ConnectStatus.Equals(.ConnectStatus) = False Then Return False
        If Me.AuthenticateStatus.Equals(.AuthenticateStatus) = False Then Return False
      End With
      Return True
    End Function

#End Region

  End Class
#End Region

End Namespace
