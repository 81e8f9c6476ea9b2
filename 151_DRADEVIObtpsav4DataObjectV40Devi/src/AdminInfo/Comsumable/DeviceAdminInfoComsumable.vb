' Models a consumable as XML-serializable data: CConsumable holds name, type and color strings
' plus a nested CConsumableCurrentLevel that keeps the level as text. CConsumable.Copy and Equals
' delegate to the nested level's Copy and Equals, so copying is deep and comparison walks both
' objects field by field. Fields start as empty strings or a fresh level object, so these calls do
' not meet Nothing unless a setter assigns it.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
    ''' <summary>
    ''' Consumable
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Comsumable")> _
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
        ''' Created eagerly so that a new CConsumable has a level object for Copy and Equals, which
        ''' dereference it without checking.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel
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


        '新インスタンスの生成
        Public Function Copy() As CConsumable
            Dim objInfo As New CConsumable
            With objInfo
                .Name = Me.Name
                ' Copies the level object itself rather than its reference, so later edits to the
                ' copy's level do not reach this instance.
                .CurrentLevel = Me.CurrentLevel.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Name.Equals(.Name) = False Then Return False
                ' Uses CConsumableCurrentLevel's typed Equals, so two consumables match only if
                ' their LevelPer and LevelState text also match exactly.
                If CurrentLevel.Equals(.CurrentLevel) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If Color.Equals(.Color) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' CurrentLevel
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' The percentage is stored as text, so "50" and "50.0" count as different in Equals.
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

        '新インスタンスの生成
        Public Function Copy() As CConsumableCurrentLevel
            Dim objInfo As New CConsumableCurrentLevel
            With objInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objInfo
        End Function

        '情報の比較
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so LevelState "Low" and "low" are
                ' unequal.
                If LevelPer.Equals(.LevelPer) = False Then Return False
                If LevelState.Equals(.LevelState) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
