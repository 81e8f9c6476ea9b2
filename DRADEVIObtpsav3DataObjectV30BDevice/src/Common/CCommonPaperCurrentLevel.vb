' Stores a paper level reading as two strings, LevelPer and LevelState, in an XML-serializable
' data object, with a copy and a field-by-field comparison. The values are kept as text exactly as
' set, and nothing here parses or range-checks LevelPer.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device.Common")> _
Public Class CCommonPaperCurrentLevel

#Region "Property"
        ''' <summary>
        ''' get or set LevelPer element
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        ''' <summary>
        ''' get or set LevelState element
        ''' </summary>
        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Creates a new instance and copies both strings into it, so later edits to the copy do
        ''' not reach the original.
        ''' </summary>
        Public Function Copy() As CCommonPaperCurrentLevel
            Dim ret As CCommonPaperCurrentLevel = New CCommonPaperCurrentLevel
            With ret
                .LevelPer = LevelPer
                .LevelState = LevelState

            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonPaperCurrentLevel) As Boolean

            Dim Obj As CCommonPaperCurrentLevel = objInfo

            ' Levels are compared as ordinal text, so "50" and "050" count as different levels. A
            ' Nothing objInfo throws NullReferenceException, and so does a Nothing LevelPer on
            ' this object.
            If Not Me.LevelPer.Equals(Obj.LevelPer) Then
                Return False
            End If
            If Not Me.LevelState.Equals(Obj.LevelState) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
