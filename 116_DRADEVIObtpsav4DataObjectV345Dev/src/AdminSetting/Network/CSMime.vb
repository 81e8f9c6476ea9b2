' Holds one S/MIME certificate entry (address type, address number, certificate size and
' certificate data) as XML-serializable strings. Its XmlType sets only a namespace, so the type
' name stays CSMime. Copy assigns the four strings to a new instance, and Equals compares them
' ordinally in the same order.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

  ''' <summary>
  ''' SMime.
  ''' </summary>
  <XmlType(Namespace:="DataObjectV345.Device.AdminSetting.Network")> _
  Public Class CSMime

#Region " Properties "

    Private myAddressType As String = ""
    ''' <summary>
    '''   AddressType.
    ''' </summary>
    Public Property AddressType() As String
      Get
        Return myAddressType
      End Get
      Set(ByVal Value As String)
        myAddressType = Value
      End Set
    End Property

    Private myAddressNo As String = ""
    ''' <summary>
    '''   AddressNo.
    ''' </summary>
    Public Property AddressNo() As String
      Get
        Return myAddressNo
      End Get
      Set(ByVal Value As String)
        myAddressNo = Value
      End Set
    End Property

    ''' <summary>
    ''' Nothing here keeps CertSize consistent with CertData; Copy and Equals treat them as separate
    ''' strings.
    ''' </summary>
    Private myCertSize As String = ""
    ''' <summary>
    '''   CertSize.
    ''' </summary>
    Public Property CertSize() As String
      Get
        Return myCertSize
      End Get
      Set(ByVal Value As String)
        myCertSize = Value
      End Set
    End Property

    Private myCertData As String = ""
    ''' <summary>
    '''   CertData.
    ''' </summary>
    Public Property CertData() As String
      Get
        Return myCertData
      End Get
      Set(ByVal Value As String)
        myCertData = Value
      End Set
    End Property
#End Region

#Region " Constructors "

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor; every property starts as an empty
    ''' string.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Methods "

    '-----------------------------------------------------------------------
    ' Copy.
    '-----------------------------------------------------------------------
    Public Function Copy() As CSMime
      ' The four properties are immutable strings, so direct assignment gives a fully separate
      ' instance.
      Dim _Copy As New CSMime

      With _Copy
        .AddressType = AddressType
        .AddressNo = AddressNo
        .CertSize = CertSize
        .CertData = CertData
      End With

      Return _Copy
    End Function

    '-----------------------------------------------------------------------
    ' Equals.
    '-----------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean

      ' objInfo and this instance's properties must be non-Nothing; a Nothing value on objInfo's
      ' side compares unequal, and the comparison is ordinal, so certificate text differing only
      ' in letter case is unequal.
      With objInfo
        If (Not AddressType.Equals(.AddressType)) Then Return False
        If (Not AddressNo.Equals(.AddressNo)) Then Return False
        If (Not CertSize.Equals(.CertSize)) Then Return False
        If (Not CertData.Equals(.CertData)) Then Return False
      End With

      Return True
    End Function


#End Region

  End Class


End Namespace
