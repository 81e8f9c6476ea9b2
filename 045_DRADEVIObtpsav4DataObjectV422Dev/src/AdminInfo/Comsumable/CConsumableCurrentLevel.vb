' Gives a consumable's current level as two strings, LevelPer and LevelState, with no parsing or
' range check. Copy transfers both strings to a new object, and Equals compares them as text.
Namespace AdminInfo.Comsumable

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region " Declare Variables "

        Private myLevelPer As String
        Private myLevelState As String

#End Region

#Region " Utilities "

        ''' <summary>
        ''' The value is stored as text, so "50" and "50.0" are different values to Equals; a caller
        ''' that needs a number must parse it.
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal Value As String)
                Me.myLevelPer = Value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return Me.myLevelState
            End Get
            Set(ByVal Value As String)
                Me.myLevelState = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings let Equals run on a fresh object without meeting Nothing.
        ''' </summary>
        Public Sub New()

            '=== Utilities ===
            myLevelPer = ""
            myLevelState = ""

        End Sub

#End Region

#Region " Methods "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CConsumableCurrentLevel

            ' The local shares the class name, so within Copy that name refers to the new
            ' instance.
            Dim CConsumableCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel

            With CConsumableCurrentLevel
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Copy = CConsumableCurrentLevel

        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            With objInfo
                ' LevelPer is checked before LevelState, and both use ordinal, case-sensitive
                ' string comparison.
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
