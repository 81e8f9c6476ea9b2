' Carries two strings, LevelPer and LevelState, serialised under the XML type name CurrentLevel,
' with a value copy and a field-by-field comparison.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' XmlSerializer uses CurrentLevel, not the class name, as this type's XML name, so renaming
    ''' the class leaves the XML unchanged.
    ''' </summary>
    <XmlType(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel

        Private myLevelPer As String
        Private myLevelState As String

        '    <Element name="LevelPer" type="psa:String"/>
        '    <Element name="LevelState" type="psa:String"/>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

        ''' <summary>
        ''' Fields start empty so Copy and Equals see strings on a new instance.
        ''' </summary>
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub

        Public Function Copy() As CCommonPaperCurrentLevel

            Dim instance As New CCommonPaperCurrentLevel

            With instance
                .LevelPer = LevelPer
                .LevelState = LevelState

            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean

            ' Ordinal, case-sensitive string comparison, LevelPer first; e.g. "50" against "050"
            ' returns False before LevelState is looked at.
            With objInfo
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                ElseIf Me.LevelState.Equals(.LevelState) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
