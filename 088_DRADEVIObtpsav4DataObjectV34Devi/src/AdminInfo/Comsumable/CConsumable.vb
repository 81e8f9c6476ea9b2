' Describes one consumable of a device as XML-serializable data: name, type and color strings plus
' a nested current-level object. Copy builds a deep duplicate by copying the strings and calling
' the level's own Copy. Equals compares the strings and hands the level comparison to that nested
' class's typed Equals.
Namespace AdminInfo.Comsumable

  ''' <summary>
  ''' Information consumable of multifunctional peripheral.
  ''' </summary>  
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Comsumable")> _
  Public Class CConsumable

#Region "Properties"

#Region "Name of consumable."
    ''' <summary>
    ''' Name of consumable.
    ''' </summary>
    Private myName As String = ""
    Public Property Name() As String
      Get
        Return myName
      End Get
      Set(ByVal Value As String)
        myName = Value
      End Set
    End Property
#End Region

#Region "Information Current Level of consumable."
    ''' <summary>
    ''' Information current Level.
    ''' </summary>
    Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel()
    ''' <summary>
    ''' Initialised to a new level object so that Copy and Equals can call into it without a null
    ''' check; assigning Nothing here makes both of them throw.
    ''' </summary>
    Public Property CurrentLevel() As CConsumableCurrentLevel
      Get
        Return myCurrentLevel
      End Get
      Set(ByVal Value As CConsumableCurrentLevel)
        myCurrentLevel = Value
      End Set
    End Property
#End Region

#Region "Type of consumable."
    ''' <summary>
    ''' Type of consumable as toner cartridge, adf roll, print head, etc.
    ''' </summary>
    Private myType As String = ""
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property
#End Region

#Region "Color of consumable."
    ''' <summary>
    ''' Color of Consumable
    ''' </summary>
    Private myColor As String = ""
    Public Property Color() As String
      Get
        Return myColor
      End Get
      Set(ByVal Value As String)
        myColor = Value
      End Set
    End Property
#End Region

#End Region

#Region "Constructor"

    Public Sub New()
      MyBase.new()
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' Copy object
    ''' </summary>
    Public Function Copy() As CConsumable
      Dim objInfo As CConsumable = New CConsumable()

      With objInfo
        .Name = Me.Name
        ' Calls the nested Copy instead of sharing the reference, so changing the copy's level
        ' does not alter the original.
        .CurrentLevel = Me.CurrentLevel.Copy()
        .Type = Me.Type
        .Color = Me.Color
      End With

      ' Assigning to the function name sets the return value.
      Copy = objInfo
    End Function

#End Region

#Region "overloads Function"
    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

      ' A Nothing argument throws NullReferenceException at the first member access; string fields
      ' are compared ordinally and case-sensitively.
      With objInfo
        If Not Me.Name.Equals(.Name) Then
          Return False
        End If

        ' CurrentLevel is typed as CConsumableCurrentLevel, so this binds to that class's typed
        ' Equals and compares LevelPer and LevelState rather than object identity.
        If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
          Return False
        End If

        If Not Me.Type.Equals(.Type) Then
          Return False
        End If

        If Not Me.Color.Equals(.Color) Then
          Return False
        End If

        Return True
      End With

    End Function

#End Region
  End Class
End Namespace
