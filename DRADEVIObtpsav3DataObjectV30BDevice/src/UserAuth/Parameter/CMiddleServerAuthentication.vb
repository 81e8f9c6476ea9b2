' Pairs a title string with an extension-setting object and gives both defaults at declaration, so
' neither is Nothing on a new instance. Copy makes a deep duplicate and Equals compares the two
' values.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CMiddleServerAuthentication
    #Region " Member Variables "
       Private myTitle As String = ""
       Private myExtensionSetting As CExtensionSetting = New CExtensionSetting
    #End Region

    #Region " Properties "
       Public Property Title() As String
          Get
             Return myTitle
          End Get
          Set( ByVal Value As String )
             myTitle = Value
          End Set
       End Property

       Public Property ExtensionSetting() As CExtensionSetting
          Get
             Return myExtensionSetting
          End Get
          Set( ByVal Value As CExtensionSetting )
             myExtensionSetting = Value
          End Set
       End Property
    #End Region

    #Region " Methods"
       Public Function Copy() As CMiddleServerAuthentication
          Dim objMiddleServerAuthenticate As New CMiddleServerAuthentication
          With objMiddleServerAuthenticate
             .Title = Me.Title
             ' The extension setting is duplicated through its own Copy so the two objects do not
             ' share it, while the immutable title string can be shared.
             .ExtensionSetting = Me.ExtensionSetting.Copy()
          End With
          Return objMiddleServerAuthenticate
       End Function

       ''' <summary>
       ''' Checks the title first, ordinally and case-sensitively, then the extension setting
       ''' through its own Equals, and returns False at the first mismatch. objInfo must not be
       ''' Nothing.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CMiddleServerAuthentication ) As Boolean
          With objInfo
             If ( Me.Title.Equals( objInfo.Title ) = False ) Then
                Return False
             ElseIf ( Me.ExtensionSetting.Equals( objInfo.ExtensionSetting ) = False ) Then
                Return False
             End If

          End With
          Return True
       End Function

    #End Region
    End Class
End Namespace
