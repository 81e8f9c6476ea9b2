' Holds the user-name tracking switch as one string in an XML-serializable object typed
' UserTrackName. Copy creates a new instance holding the same Enable text, and the typed Equals
' overload compares that text ordinally, so a copy stays equal to its source until either Enable
' is reassigned.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' ユーザー名トラック
    ''' </summary>
    <XmlType("UserTrackName")> _
    Public Class CUserTrackName

        ''' <summary>
        ''' An empty string rather than Nothing, so Equals can call Enable.Equals on a new instance.
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>
        ''' ユーザー名トラック有効否
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CUserTrackName
            ' オブジェクト生成
            Dim objInstance As New CUserTrackName()
            With objInstance
                ' Strings are immutable, so this one assignment produces an independent clone.
                .Enable = Me.Enable
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            Dim workObjInfo As CUserTrackName
            workObjInfo = objInfo
            ' The ordinal comparison is case-sensitive: "False" and "false" are unequal.
            If (Not Me.Enable.Equals(workObjInfo.Enable)) Then
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
