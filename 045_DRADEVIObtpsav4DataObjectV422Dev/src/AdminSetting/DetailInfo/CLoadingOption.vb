' Groups a device's installed options for XML serialization under the type name Option: six nested
' Parameter objects, a card-type object and seven strings. The constructor gives every field a new
' object or an empty string. Both Copy and Equals call methods on each field of this instance, so
' none may be Nothing when they run. Copy duplicates the nested objects through their own Copy
' methods and assigns the strings. Equals checks the same fourteen fields in declaration order and
' stops at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo


''' <summary>
''' Serialized under the XML type name Option rather than the class name, so renaming the class
''' leaves existing XML readable.
''' </summary>
<XmlType(TypeName:="Option")> _
Public Class CLoadingOption

#Region "定数"
  Public Const Com_On As String = "On"
  Public Const Com_Off As String = "Off"
#End Region
#Region "Property"

  Private myHdd As Parameter.CHdd
  Public Property Hdd() As Parameter.CHdd
    Get
      Return myHdd
    End Get
    Set(ByVal Value As Parameter.CHdd)
      myHdd = Value
    End Set
  End Property

  Private myMemory As Parameter.CMemory
  Public Property Memory() As Parameter.CMemory
    Get
      Return myMemory
    End Get
    Set(ByVal Value As Parameter.CMemory)
      myMemory = Value
    End Set
  End Property

  Private myDuplex As Parameter.CDuplex
  Public Property Duplex() As Parameter.CDuplex
    Get
      Return myDuplex
    End Get
    Set(ByVal Value As Parameter.CDuplex)
      myDuplex = Value
    End Set
  End Property

  Private myAdf As Parameter.CAdf
  Public Property Adf() As Parameter.CAdf
    Get
      Return myAdf
    End Get
    Set(ByVal Value As Parameter.CAdf)
      myAdf = Value
    End Set
  End Property

  Private myInputUnit As Parameter.CInputUnit
  ''' <summary>
  ''' The property is written and read as an Input element; removing the attribute would make the
  ''' serializer use InputUnit and ignore Input elements in existing documents.
  ''' </summary>
  <XmlElement(ElementName:="Input")> _
  Public Property InputUnit() As Parameter.CInputUnit
    Get
      Return myInputUnit
    End Get
    Set(ByVal Value As Parameter.CInputUnit)
      myInputUnit = Value
    End Set
  End Property

  Private myOutputUnit As Parameter.COutputUnit
  ''' <summary>
  ''' The same kind of mapping applies to output: Output in XML, OutputUnit in code.
  ''' </summary>
  <XmlElement(ElementName:="Output")> _
  Public Property OutputUnit() As Parameter.COutputUnit
    Get
      Return myOutputUnit
    End Get
    Set(ByVal Value As Parameter.COutputUnit)
      myOutputUnit = Value
    End Set
  End Property

  Private myKmrds As String
  Public Property Kmrds() As String
    Get
      Return myKmrds
    End Get
    Set(ByVal Value As String)
      myKmrds = Value
    End Set
  End Property

  Private myExternalTrackManagementDevice As String
  Public Property ExternalTrackManagementDevice() As String
    Get
      Return myExternalTrackManagementDevice
    End Get
    Set(ByVal Value As String)
      myExternalTrackManagementDevice = Value
    End Set
  End Property

  Private myKeyCounter As String
  Public Property KeyCounter() As String
    Get
      Return myKeyCounter
    End Get
    Set(ByVal Value As String)
      myKeyCounter = Value
    End Set
  End Property

  Private myCardAuthenticationDevice As String
  Public Property CardAuthenticationDevice() As String
    Get
      Return myCardAuthenticationDevice
    End Get
    Set(ByVal Value As String)
      myCardAuthenticationDevice = Value
    End Set
  End Property

  Private myBiometricAuthenticationDevice As String
  Public Property BiometricAuthenticationDevice() As String
    Get
      Return myBiometricAuthenticationDevice
    End Get
    Set(ByVal Value As String)
      myBiometricAuthenticationDevice = Value
    End Set
  End Property

  Private myLoadableDevice As String
  Public Property LoadableDevice() As String
    Get
      Return myLoadableDevice
    End Get
    Set(ByVal Value As String)
      myLoadableDevice = Value
    End Set
  End Property

  Private myEnableCardType As Parameter.CEnableCardType
  ''' <summary>
  ''' The element name equals the property name, so the attribute changes nothing today but keeps
  ''' the XML name fixed if the property is renamed.
  ''' </summary>
  <XmlElement(ElementName:="EnableCardType")> _
  Public Property EnableCardType() As Parameter.CEnableCardType
    Get
      Return myEnableCardType
    End Get
    Set(ByVal Value As Parameter.CEnableCardType)
      myEnableCardType = Value
    End Set
  End Property

  Private myBiometricAuthDeviceType As String
  Public Property BiometricAuthDeviceType() As String
    Get
      Return myBiometricAuthDeviceType
    End Get
    Set(ByVal Value As String)
      myBiometricAuthDeviceType = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Every nested Parameter object is created here and each string is set to empty. Copy and Equals
  ''' dereference all fourteen fields, so leaving one Nothing would make them throw
  ''' NullReferenceException.
  ''' </summary>
  Public Sub New()
    myHdd = New Parameter.CHdd
    myMemory = New Parameter.CMemory
    myDuplex = New Parameter.CDuplex
    myAdf = New Parameter.CAdf
    myInputUnit = New Parameter.CInputUnit
    myOutputUnit = New Parameter.COutputUnit
    myKmrds = ""
    myExternalTrackManagementDevice = ""
    myKeyCounter = ""
    myCardAuthenticationDevice = ""
    myBiometricAuthenticationDevice = ""
    myLoadableDevice = ""
    myEnableCardType = New Parameter.CEnableCardType
    myBiometricAuthDeviceType = ""
  End Sub


  ''' <summary>
  ''' Nested option objects, including EnableCardType, go through their own Copy methods; string
  ''' fields are assigned directly because strings cannot change in place. A field added to the
  ''' class must be listed here, or the copy keeps the constructor default.
  ''' </summary>
  Public Function Copy() As CLoadingOption
    Dim info As New CLoadingOption
    With info
      .Hdd = Me.Hdd.Copy
      .Memory = Me.Memory.Copy
      .Duplex = Me.Duplex.Copy
      .Adf = Me.Adf.Copy
      .InputUnit = Me.InputUnit.Copy
      .OutputUnit = Me.OutputUnit.Copy
      .Kmrds = Me.Kmrds
      .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
      .KeyCounter = Me.KeyCounter
      .CardAuthenticationDevice = Me.CardAuthenticationDevice
      .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
      .LoadableDevice = Me.LoadableDevice
      .EnableCardType = Me.EnableCardType.Copy
      .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
    End With
    Copy = info
  End Function

  ''' <summary>
  ''' Compares the seven object fields and seven strings in declaration order and returns False at
  ''' the first mismatch. Object fields use each Parameter type's own Equals. Strings use ordinal,
  ''' case-sensitive matching, so "On" and "on" differ. objInfo must not be Nothing, and
  ''' Object.Equals(Object) is not overridden, so code holding the value as Object compares
  ''' references.
  ''' </summary>
  Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
    With objInfo
      If Me.Hdd.Equals(.Hdd) = False Then
        Equals = False
      ElseIf Me.Memory.Equals(.Memory) = False Then
        Equals = False
      ElseIf Me.Duplex.Equals(.Duplex) = False Then
        Equals = False
      ElseIf Me.Adf.Equals(.Adf) = False Then
        Equals = False
      ElseIf Me.InputUnit.Equals(.InputUnit) = False Then
        Equals = False
      ElseIf Me.OutputUnit.Equals(.OutputUnit) = False Then
        Equals = False
      ElseIf Me.Kmrds.Equals(.Kmrds) = False Then
        Equals = False
      ElseIf Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
        Equals = False
      ElseIf Me.KeyCounter.Equals(.KeyCounter) = False Then
        Equals = False
      ElseIf Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
        Equals = False
      ElseIf Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
        Equals = False
      ElseIf Me.LoadableDevice.Equals(.LoadableDevice) = False Then
        Equals = False
      ElseIf Me.EnableCardType.Equals(.EnableCardType) = False Then
        Equals = False
      ElseIf Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
        Equals = False
      Else
        Equals = True
      End If
    End With
  End Function

End Class


End Namespace
