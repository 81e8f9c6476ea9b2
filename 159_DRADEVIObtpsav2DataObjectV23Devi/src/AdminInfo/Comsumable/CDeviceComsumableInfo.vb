' Describes a device consumable as XML-serializable data. A consumable has a name, type and colour
' as strings, plus a nested current-level object that holds a percentage and a state, also as
' strings. Copy on the outer class copies its strings and calls the nested Copy, so the two
' instances do not share a level object. Equals compares the strings and hands the level
' comparison to the nested Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 消耗品情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Comsumable")> _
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
        ''' Created with the instance, so CurrentLevel is not Nothing unless a caller assigns
        ''' Nothing; Copy and Equals rely on this when they call its members.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel

        ''' <summary>
        ''' 消耗品情報(現在値)
        ''' </summary>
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

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim cc As New CConsumable

            With cc
                .Name = Me.Name
                ' The nested level is copied through its own Copy, so editing the copy's level
                ' leaves this instance's level unchanged.
                .CurrentLevel = Me.CurrentLevel.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return cc
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                ' Hands off to CConsumableCurrentLevel.Equals, which compares LevelPer and
                ' LevelState as text.
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' 消耗品現在値情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        ''' <summary>
        ''' Held as text rather than a number, so values such as "50" and "050" are unequal in
        ''' Equals even though they state the same percentage, and no range check is made in this
        ''' class.
        ''' </summary>
        Private myLevelPer As String = ""

        ''' <summary>
        ''' 残量
        ''' </summary>
        ''' <remarks>0-100                        
        '''          (単位はパーセント)</remarks>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as free text, so the listed states are not enforced, and Equals matches them
        ''' ordinally, which means a difference in case counts as a mismatch.
        ''' </summary>
        Private myLevelState As String = ""

        ''' <summary>
        ''' 残量のステータス情報
        ''' </summary>
        ''' <remarks>ok
        '''          warning                        
        '''          warningInMachine
        '''          almostFull
        '''          ink</remarks>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

        ''' <summary>
        '''   コピーメソッド
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel
            Dim cl As New CConsumableCurrentLevel

            With cl
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return cl
        End Function

        ''' <summary>
        '''   比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            'オブジェクトが等しいかどうか調べる

            With objInfo
                ' The argument must not be Nothing, and the first differing field ends the check
                ' with False.
                If Not Me.LevelPer.Equals(.LevelPer) Then Return False
                If Not Me.LevelState.Equals(.LevelState) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
