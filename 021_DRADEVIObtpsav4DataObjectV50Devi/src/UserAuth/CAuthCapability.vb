' Holds a device's user authentication capability for XML serialization: a maximum entry count
' kept as text, nested authentication data, a default authentication type and an On/Off string for
' middle server use. The constructor sets string defaults and creates the nested data. Copy and
' Equals walk the same four fields. A Boolean wrapper property reads and writes the On/Off string
' without being serialized itself.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace UserAuth
  <XmlTypeAttribute(Namespace:="DataObjectV50.Device.UserAuth")> _
  Public Class CAuthCapability

#Region "Attributes"
    '--------------------------------------------------------------------
    ' Const Data
    '--------------------------------------------------------------------
    Public Const Const_ON As String = "On"
    Public Const Const_OFF As String = "Off"
    ''' <summary>
    ''' Values offered for DefaultAuthType. The setter accepts any string, and new instances start
    ''' as "Device".
    ''' </summary>
    Public Const DefaultAuthType_Device As String = "Device"
    Public Const DefaultAuthType_Server As String = "Server"


    '--------------------------------------------------------------------
    ' Data Group
    '--------------------------------------------------------------------
    Private myMaxEntry As String
    Private myAuthData As CAuthData
    Private myDefaultAuthType As String
    Private myMiddleServerUse As String

#End Region

#Region "Properties"
    '--------------------------------------------------------------------
    ' Data Property
    '--------------------------------------------------------------------
    Public Property MaxEntry() As String
      Get
        Return Me.myMaxEntry
      End Get
      Set(ByVal value As String)
        Me.myMaxEntry = value
      End Set
    End Property

    Public Property AuthData() As CAuthData
      Get
        Return Me.myAuthData
      End Get
      Set(ByVal value As CAuthData)
        Me.myAuthData = value
      End Set
    End Property

    Public Property DefaultAuthType() As String
      Get
        Return Me.myDefaultAuthType
      End Get
      Set(ByVal value As String)
        Me.myDefaultAuthType = value
      End Set
    End Property

    Public Property MiddleServerUse() As String
      Get
        Return Me.myMiddleServerUse
      End Get
      Set(ByVal value As String)
        Me.myMiddleServerUse = value
      End Set
    End Property
#End Region

#Region "Constructor"

    Public Sub New()
      ' MaxEntry is stored as text, so Equals treats "0" and "00" as different.
      Me.myMaxEntry = "0"
      Me.myAuthData = New CAuthData()
      Me.myMiddleServerUse = Const_OFF
      Me.myDefaultAuthType = DefaultAuthType_Device
    End Sub
#End Region

#Region "Methods"

    Public Function Copy() As CAuthCapability
      Dim objCopy As CAuthCapability = New CAuthCapability()

      'CopyStart
      With objCopy
        .MaxEntry = Me.MaxEntry
        ' AuthData is duplicated through its own Copy. The three strings are assigned directly,
        ' and being immutable, later changes cannot leak between the two objects.
        .AuthData = Me.AuthData.Copy()
        .DefaultAuthType = Me.DefaultAuthType
        .MiddleServerUse = Me.MiddleServerUse
      End With
      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CAuthCapability) As Boolean
      ' Returns True unless a field check below returns False first. Strings compare ordinally and
      ' case-sensitively.
      Equals = True
      With objInfo
        If (False = MaxEntry.Equals(.MaxEntry)) Then Return False
        If (False = AuthData.Equals(.AuthData)) Then Return False
        If (False = DefaultAuthType.Equals(.DefaultAuthType)) Then Return False
        If (False = MiddleServerUse.Equals(.MiddleServerUse)) Then Return False
      End With
    End Function
#End Region


#Region " Utility property "
    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so only the MiddleServerUse string is
    ''' written.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMiddleServerUse() As Boolean
      Get
        ' Reading has a side effect: a Nothing or empty field is replaced by "Off". After that,
        ' Equals and serialization see "Off" instead of the empty value.
        If String.IsNullOrEmpty(myMiddleServerUse) Then
          myMiddleServerUse = Const_OFF
        End If
        ' Only exactly "On" gives True; "on", "ON" or any other text gives False.
        If myMiddleServerUse.Equals(Const_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          myMiddleServerUse = Const_ON
        Else
          myMiddleServerUse = Const_OFF
        End If
      End Set
    End Property

#End Region

  End Class
End Namespace
