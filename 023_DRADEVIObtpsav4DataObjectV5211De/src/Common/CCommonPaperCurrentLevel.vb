' Holds a paper level as a percentage string and a state string, both "" when unset, with a value
' copy and an ordinal field comparison.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' XmlSerializer uses "CurrentLevel" as this type's XML name instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel
        ''' <summary>
        ''' Kept as a string, so "" stays distinct from "0" and no range check limits the
        ''' percentage.
        ''' </summary>
        Private myLevelPer As String = ""
        ''' <summary>
        ''' 紙容量の残量(%単位) ※未設定の場合は""を設定
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Private myLevelState As String = ""
        ''' <summary>
        ''' 紙容量の状態 ※未設定の場合は""を設定
        ''' </summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property
        Public Function Copy() As CCommonPaperCurrentLevel
            Dim objCopyInstance As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel()
            With objCopyInstance
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Returns False at the first differing field, so an unset level equals only another unset
        ''' level; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            Dim objOtherInstance As CCommonPaperCurrentLevel = objInfo
            If Me.LevelPer.Equals(objOtherInstance.LevelPer) = False Then Return False
            If Me.LevelState.Equals(objOtherInstance.LevelState) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
