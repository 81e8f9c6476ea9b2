' Carries a level value and a level state as strings, which XmlSerializer writes under the XML
' type name CurrentLevel instead of the class name. Copy and Equals treat the two strings as the
' whole content of the object.
Imports System
Imports System.Xml.Serialization

Namespace Common

    ''' <summary>
    ''' 用紙のレベル情報を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel

#Region "メンバー変数・プロパティ"
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal value As String)
                Me.myLevelPer = value
            End Set
        End Property
        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return Me.myLevelState
            End Get
            Set(ByVal value As String)
                Me.myLevelState = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to rebuild the object when
        ''' reading XML.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Function Copy() As CCommonPaperCurrentLevel
            Dim objCopy As New CCommonPaperCurrentLevel()
            With objCopy
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Both strings must match exactly; for example LevelPer "50" against "50 " returns False
        ''' because of the trailing space.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) _
                                            As [Boolean]
            With objInfo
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
