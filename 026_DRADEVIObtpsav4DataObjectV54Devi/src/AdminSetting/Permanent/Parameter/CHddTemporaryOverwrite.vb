' Holds the temporary-data overwrite setting as two strings, Enable and Mode, with fixed defaults,
' plus a Copy and a typed Equals that both cover exactly these two members.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' HDD一時データ上書き消去に関するクラス
    ''' </summary>
    Public Class CHddTemporaryOverwrite

#Region "Declaration"
        Private myEnable As String
        Private myMode As String
#End Region

#Region "Field"
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' モード
        ''' </summary>
        Public Property Mode() As String
            Get
                Return Me.myMode
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property
#End Region

#Region "Constractor"
        ''' <summary>
        ''' Enable starts as the text "False", not a Boolean and not "Off". Because Equals is
        ''' ordinal, "false" or "Off" would count as a different value.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myMode = "Mode1"
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CHddTemporaryOverwrite
            ' Both strings are shared by reference, which is enough because strings are immutable.
            Dim objResult As New CHddTemporaryOverwrite
            With objResult
                .Enable = Me.Enable
                .Mode = Me.Mode
            End With
            Return objResult
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CHddTemporaryOverwrite) As Boolean
            'オブジェクト内の項目を比較
            With objInfo
                ' The first mismatch returns False. A Nothing objInfo, or a Nothing Enable or Mode
                ' on this side, raises NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
            End With
            ' Reached only when Enable and Mode both match exactly.
            Return True
        End Function
#End Region

    End Class

End Namespace
