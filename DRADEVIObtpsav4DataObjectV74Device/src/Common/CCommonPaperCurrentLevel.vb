' Stores a paper level as a percentage string and a state string. XmlSerializer writes it under
' the XML type name "CurrentLevel" instead of the class name. Both values start empty. Copy
' duplicates them into a new instance, and Equals compares LevelPer, then LevelState, ordinally.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 容量情報格納クラス
    ''' </summary>
    <XmlType(TypeName:="CurrentLevel")> _
    Public Class CCommonPaperCurrentLevel
#Region "容量メンバー変数"
        '%表示
        Private myLevelPer As String
        '状態
        Private myLevelState As String

#End Region

#Region "プロパティー"
        '%表示
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property
        '状態
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Non-null defaults let Equals call Equals on each field.
        ''' </summary>
        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonPaperCurrentLevel
            Dim objClone As CCommonPaperCurrentLevel


            objClone = New CCommonPaperCurrentLevel
            objClone.LevelPer = LevelPer
            objClone.LevelState = LevelState

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean
            Dim objFrom As CCommonPaperCurrentLevel

            ' The percentage is compared as text, so "50" and "50.0" count as different levels.
            objFrom = CType(objInfo, CCommonPaperCurrentLevel)
            '%表示比較
            If (Me.LevelPer.Equals(objFrom.LevelPer) = False) Then Return False
            '状態比較
            If (Me.LevelState.Equals(objFrom.LevelState) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
