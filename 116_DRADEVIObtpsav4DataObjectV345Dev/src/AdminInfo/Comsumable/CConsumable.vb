' Describes one consumable and its current level as XML-serializable data. CConsumable holds name,
' type and color strings plus a nested CConsumableCurrentLevel that carries LevelPer and
' LevelState as text. CConsumable.Copy and Equals hand the nested level to
' CConsumableCurrentLevel's Copy and Equals, so both types change together when fields are added.
' CConsumableList in the AdminInfo namespace copies and compares its elements through these
' methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminInfo.Comsumable

Namespace AdminInfo.Comsumable

    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as its own empty level object, so CurrentLevel is not Nothing until a caller
        ''' assigns Nothing. Copy and Equals both call methods on it.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel()

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property


        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Public Function Copy() As CConsumable
            Dim objResult As New CConsumable()
            With objResult
                .Name = Me.Name
                ' The level is duplicated through CConsumableCurrentLevel.Copy, which builds a new
                ' object. Changing the copy's level fields leaves the original's level untouched.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' Strings compare ordinally, and the level goes through CConsumableCurrentLevel.Equals. A
        ''' LevelPer of "50" and one of "050" therefore differ, because text is compared, not
        ''' numbers. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Not Me.Name.Equals(.Name) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Type.Equals(.Type) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.Color.Equals(.Color) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class
    <Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        ''' <summary>
        ''' Both level values are kept as text, so no range or format is enforced, and any string
        ''' round-trips through XML unchanged.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

        Public Function Copy() As CConsumableCurrentLevel
            Dim objResult As New CConsumableCurrentLevel()
            With objResult
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Copy = objResult
        End Function

        ''' <summary>
        ''' Me's two fields must not be Nothing, since methods are called on them. A Nothing field
        ''' on objInfo simply makes String.Equals return False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Equals = False
                    Exit Function
                End If
                If Not Me.LevelState.Equals(.LevelState) Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
    End Class

End Namespace
