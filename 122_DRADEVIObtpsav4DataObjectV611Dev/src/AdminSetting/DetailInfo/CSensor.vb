' Keeps a sensor's color space as a string that defaults to FullColor, with Copy, Equals and an
' IsColor flag derived from that string.
Namespace AdminSetting.DetailInfo

    Public Class CSensor
        ''' <summary>
        ''' IsColor returns True only for this exact string, and the constructor uses it as the
        ''' default, so a new CSensor reports IsColor True.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String
        Public Property ColorSpace() As String
            Get
                ColorSpace = myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property

        Public Sub New()
            Me.myColorSpace = COLORSPACE_COLOR
        End Sub
        ''' <summary>
        ''' コピー操作
        ''' </summary>
        ''' <returns>全てのプロパティをコピーしたインスタンス</returns>
        Public Function Copy() As CSensor

            Dim ret As New CSensor

            ret.ColorSpace = Me.ColorSpace

            Copy = ret
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較対象全てのプロパティが等しID場合True、その他False</returns>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            ' objInfo must not be Nothing, and this instance's ColorSpace must be non-Nothing,
            ' since Equals is called on it.
            If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then Return False

            Return True
        End Function

        ''' <summary>
        ''' BlackModel対応済みTF
        ''' </summary>
        Public ReadOnly Property IsColor As Boolean
            Get
                If Me.myColorSpace Is Nothing OrElse _
                    "".Equals(Me.myColorSpace) Then
                    Return False
                End If

                ' The comparison is ordinal and case-sensitive: "FullColor" gives True, while
                ' "fullcolor" or any other color space name gives False.
                If COLORSPACE_COLOR.Equals(Me.myColorSpace) Then Return True

                Return False
            End Get
        End Property


    End Class

End Namespace
