' Holds the HDD overwrite setting as three strings with fixed defaults, a Copy that clones it and
' a typed Equals that compares it. Both methods cover the same three members, so a new member must
' be added to the constructor, Copy and Equals together.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' HDDオーバーライト 用クラス
    ''' </summary>
    Public Class CHddOverwrite

#Region "Declaration"

        ''' <summary>
        ''' Each of the three values is a free string; nothing in this class checks it against a set
        ''' of allowed values.
        ''' </summary>
        Private myHddOverwrite As String                    'HDDオーバーライト
        Private myOverwriteMode As String                   'オーバーライトモード
        Private myOverwriteMethod As String                 'オーバーライト方式

#End Region

#Region "Field"

        ''' <summary>
        ''' HddOverwrite
        ''' </summary>
        Public Property HddOverwrite() As String
            Get
                Return Me.myHddOverwrite
            End Get
            Set(ByVal Value As String)
                Me.myHddOverwrite = Value
            End Set
        End Property

        ''' <summary>
        ''' OverwriteMode
        ''' </summary>
        Public Property OverwriteMode() As String
            Get
                Return Me.myOverwriteMode
            End Get
            Set(ByVal Value As String)
                Me.myOverwriteMode = Value
            End Set
        End Property

        ''' <summary>
        ''' OverwriteMethod
        ''' </summary>
        Public Property OverwriteMethod() As String
            Get
                Return Me.myOverwriteMethod
            End Get
            Set(ByVal Value As String)
                Me.myOverwriteMethod = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Copy also starts from this constructor but overwrites all three values, so these
        ''' defaults reach callers only through fresh instances.
        ''' </summary>
        Public Sub New()

            myHddOverwrite = "Off"
            myOverwriteMode = "Mode1"
            myOverwriteMethod = "OverwritePriority"

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>自身の複製</returns>
        Public Function Copy() As CHddOverwrite
            Dim objRtn As New CHddOverwrite

            With objRtn
                ' Sharing the string references is enough because strings are immutable.
                .HddOverwrite = Me.HddOverwrite
                .OverwriteMode = Me.OverwriteMode
                .OverwriteMethod = Me.OverwriteMethod
            End With

            Return objRtn
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較相手</param>
        ''' <returns>true / false (同一である / ない)</returns>
        Public Overloads Function Equals(ByVal objInfo As CHddOverwrite) As Boolean

            ' Checks stop at the first mismatch. Comparisons are ordinal and case-sensitive, so
            ' "Off" and "off" differ. A Nothing objInfo, or a Nothing value on this side, raises
            ' NullReferenceException.
            With objInfo

                'HddOverwrite
                If Not Me.HddOverwrite.Equals(.HddOverwrite) Then
                    Return False
                End If

                'OverwriteMode
                If Not Me.OverwriteMode.Equals(.OverwriteMode) Then
                    Return False
                End If

                'OverwriteMethod
                If Not Me.OverwriteMethod.Equals(.OverwriteMethod) Then
                    Return False
                End If

            End With

            ' Reached only when all three strings matched, for example a fresh instance compared
            ' with its own Copy.
            Return True
        End Function

#End Region

    End Class

End Namespace
