' Pairs an identifier with a display name for one choice in a selection list. Copy gives an
' independent clone and Equals compares both strings.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
    #Region " Member Variables "
       ''' <summary>
       ''' Empty-string defaults keep Equals from hitting Nothing on a new object.
       ''' </summary>
       Private myID As String = ""
       Private myName As String = ""
    #End Region

    #Region " Properties "
       Public Property ID() As String
          Get
             Return myID
          End Get
          Set( ByVal Value As String )
             myID = Value
          End Set
       End Property

       Public Property Name() As String
          Get
             Return myName
          End Get
          Set( ByVal Value As String )
             myName = Value
          End Set
       End Property
    #End Region

    #Region " Methods "
       Public Function Copy() As CSelectionData
          Dim objSelectionData As New CSelectionData
          With objSelectionData
             .ID = Me.ID
             .Name = Me.Name
          End With
          Return objSelectionData
       End Function

       ''' <summary>
       ''' The comparison is case-sensitive, and ID is checked first, so Name is compared only when
       ''' the IDs match. objInfo must not be Nothing, and neither of this object's fields may be
       ''' Nothing.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CSelectionData ) As Boolean
          With objInfo
             If ( Me.ID.Equals( objInfo.ID ) = False ) Then
                Return False
             ElseIf ( Me.Name.Equals( objInfo.Name ) = False ) Then
                Return False
             End If

          End With
          Return True
       End Function

    #End Region
    End Class
End Namespace
