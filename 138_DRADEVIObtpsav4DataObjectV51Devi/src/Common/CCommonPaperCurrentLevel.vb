' Stores a remaining-level reading as two strings, a percentage and a state, and lets callers copy
' or compare it. The XmlType attribute names the type CurrentLevel for XmlSerializer, which
' creates instances through the implicit parameterless constructor and sets the public properties.
' Because both fields begin as empty strings, a fresh instance is ready for Copy and Equals.
Option Strict On

Namespace Common
''' <summary>
''' 残量状態
''' </summary>
''' <remarks>現在の残り量を示すパラメータ</remarks>
<System.Xml.Serialization.XmlType(TypeName:="CurrentLevel")> Public Class CCommonPaperCurrentLevel

#Region "プロパティ"

    ''' <summary>
    ''' currentLevelの残量割合
    ''' </summary>
    ''' <remarks></remarks>
    Private myLevelPer As String = ""
    ''' <summary>
    ''' currentLevelの残量割合
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LevelPer() As String
        Get
            Return Me.myLevelPer
        End Get
        Set(ByVal Value As String)
            Me.myLevelPer = Value
        End Set
    End Property

    ''' <summary>
    ''' currentLevelの状態
    ''' </summary>
    ''' <remarks></remarks>
    Private myLevelState As String = ""
    ''' <summary>
    ''' currentLevelの状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LevelState() As String
        Get
            Return Me.myLevelState
        End Get
        Set(ByVal Value As String)
            Me.myLevelState = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonPaperCurrentLevel

        ' Copying the references to the immutable strings yields an independent copy.
        Dim cls As New CCommonPaperCurrentLevel

        With cls
            .LevelPer = Me.LevelPer
            .LevelState = Me.LevelState

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean

        ' Ordinal, case-sensitive check of LevelPer, then LevelState, returning at the first
        ' mismatch: "20" vs "20.0" fails on LevelPer without LevelState being read. objInfo must
        ' not be Nothing, and neither may this instance's strings.
        With objInfo
            If Not (Me.LevelPer.Equals(.LevelPer)) Then
                Return False
            End If
            If Not (Me.LevelState.Equals(.LevelState)) Then
                Return False
            End If

        End With

        ' Reached only when both fields match exactly.
        Return True

    End Function
#End Region


End Class
End Namespace
