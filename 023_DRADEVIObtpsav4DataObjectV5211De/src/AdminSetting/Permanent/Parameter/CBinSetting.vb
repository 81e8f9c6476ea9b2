' Holds two tray setting strings that both start empty. Copy assigns both into a new instance.
' Equals compares them ordinally, returns False at the first difference and requires a non-Nothing
' argument. The public parameterless constructor lets XmlSerializer create instances.
Namespace AdminSetting.Permanent.Parameter
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Permanent.Parameter")> _
  Public Class CBinSetting
    Private myTray1 As String = ""
    Private myTray2 As String = ""

    Public Property Tray1() As String
      Get
        Return myTray1
      End Get
      Set(ByVal Value As String)
        myTray1 = Value
      End Set
    End Property
    Public Property Tray2() As String
      Get
        Return myTray2
      End Get
      Set(ByVal Value As String)
        myTray2 = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CBinSetting
      Dim objInfo As New CBinSetting
      With objInfo
        .Tray1 = Me.Tray1
        .Tray2 = Me.Tray2
      End With
      Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
      With objInfo
        If Not (Me.Tray1.Equals(.Tray1)) Then
          Return False
        End If
        If Not (Me.Tray2.Equals(.Tray2)) Then
          Return False
        End If
      End With
      Return True
    End Function
  End Class
End Namespace
