' Holds the current level of a consumable as two strings, LevelPer and LevelState, both starting
' empty. Copy returns a new instance carrying the same two strings, and Equals compares them in
' order. CConsumable relies on both methods when it copies or compares its CurrentLevel.
Option Strict On
Imports System.Xml.Serialization
Namespace AdminInfo.Comsumable


    ''' <summary>
    ''' 消耗品LEVEL情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        ''' <summary>
        ''' Kept as text, not a number, so nothing is parsed here. Whatever string is supplied is
        ''' stored and later compared exactly as given.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal value As String)
                Me.myLevelPer = value
            End Set
        End Property

        Private myLevelState As String = ""
        Public Property LevelState As String
            Get
                Return Me.myLevelState
            End Get
            Set(ByVal value As String)
                Me.myLevelState = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CConsumableCurrentLevel
            Dim wNewInstance As New CConsumableCurrentLevel()
            With wNewInstance
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' Comparison is by exact text, so LevelPer values of 50 and 50.0 are different
                ' strings and this returns False even though they read as the same number.
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If

                If Me.LevelState.Equals(.LevelState) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
