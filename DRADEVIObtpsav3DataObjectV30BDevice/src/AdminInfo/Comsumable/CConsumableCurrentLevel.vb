' Holds a consumable's remaining level as two strings, a percentage and a state, which are stored,
' copied and compared as plain text with no parsing. Copy builds a new instance field by field,
' and Equals compares both strings in order. The public parameterless constructor and read/write
' properties let XmlSerializer rebuild the object under the namespace given in the attribute.
Option Explicit On 

Namespace AdminInfo.Comsumable
    ''' <summary>消耗品残量クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "Field"

        ''' <summary>残量パーセント</summary>
        Private myLevelPer As String = ""

        ''' <summary>残量状態</summary>
        Private myLevelState As String = ""

#End Region

#Region "Property"

        ''' <summary>残量パーセント</summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        ''' <summary>残量状態</summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CConsumableCurrentLevel
            ' Both fields start as empty strings, so a new instance copies without Nothing checks;
            ' strings are immutable, so later edits to the copy or the source stay separate.
            Dim wCopy As CConsumableCurrentLevel = New CConsumableCurrentLevel
            With wCopy
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' objInfo must not be Nothing, and both properties on each side must be non-Nothing,
            ' because the check calls String.Equals on them directly; matching is ordinal and
            ' case-sensitive, so "50" and "050" differ.
            With objInfo
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                ElseIf Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
