' Holds a consumable's current level as two strings, a percent value and a state, so it can be
' serialized as XML and nested inside CConsumable. CConsumable calls its Copy and typed Equals to
' duplicate and compare its level.
Namespace AdminInfo.Comsumable

  ''' <summary>
  ''' Current level of a consumable of multifunctional peripheral.
  ''' </summary>  
  <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminInfo.Comsumable")> _
  Public Class CConsumableCurrentLevel
#Region "Percent Current Level of consumable."
    ''' <summary>
    ''' Percent Current Level of consumable.
    ''' </summary>
    Private myLevelPer As String = ""
    ''' <summary>
    ''' Kept as text, not a number, so no range is enforced here; a value such as "75" is stored and
    ''' compared exactly as given.
    ''' </summary>
    Public Property LevelPer() As String
      Get
        Return myLevelPer
      End Get
      Set(ByVal Value As String)
        myLevelPer = Value
      End Set
    End Property
#End Region

#Region "Current State Level of consumable."
    ''' <summary>
    ''' Current State Level of consumable.
    ''' </summary>
    Private myLevelState As String = ""
    Public Property LevelState() As String
      Get
        Return myLevelState
      End Get
      Set(ByVal Value As String)
        myLevelState = Value
      End Set
    End Property
#End Region

#Region "Constuctor"
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region " Copy "

    ''' <summary>
    ''' Both fields are immutable strings, so the new object is fully independent of this one.
    ''' </summary>
    Public Function Copy() As CConsumableCurrentLevel
      Dim objInfo As CConsumableCurrentLevel = New CConsumableCurrentLevel()

      With objInfo
        .LevelPer = Me.LevelPer
        .LevelState = Me.LevelState
      End With

      Copy = objInfo
    End Function
#End Region

#Region "overloads Function"

    ''' <summary>
    ''' comparision object
    ''' </summary>
    ''' <param name="objInfo">compare objects</param>
    ''' <returns>True | False</returns>
    Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

      ' Ordinal, case-sensitive comparison of both fields; a Nothing argument throws instead of
      ' returning False.
      With objInfo
        If Not Me.LevelPer.Equals(.LevelPer) Then
          Return False
        End If

        If Not Me.LevelState.Equals(.LevelState) Then
          Return False
        End If

        Return True
      End With

    End Function
#End Region
  End Class
End Namespace
