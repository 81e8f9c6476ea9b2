Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 'Class CSplitFile
    ''' </summary>
    ''' <remarks>
    ''' 'ファイル分割設定
    ''' </remarks>
    Public Class CSplitFile

        ''' <summary>2値</summary>
        Private myBinary As String = ""
        ''' <summary>ページ</summary>
        Private myPage As String = ""
        ''' <summary>最大サイズ</summary>
        Private myMaxSize As String = ""

        '2値プロパティ
        Public Property Binary() As String
            Get
                Return myBinary
            End Get
            Set(ByVal value As String)
                myBinary = value
            End Set
        End Property

        'ページプロパティ
        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal value As String)
                myPage = value
            End Set
        End Property

        'MaxSizeプロパティ
        Public Property MaxSize() As String
            Get
                Return myMaxSize
            End Get
            Set(ByVal value As String)
                myMaxSize = value
            End Set
        End Property

        ''' <summary>
        ''' 'コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' All three fields are immutable strings, so copying the references gives an independent
        ''' object.
        ''' </summary>
        Public Function Copy() As CSplitFile
            Dim objNew As New CSplitFile
            With objNew
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Values are compared as text, ordinally, so "10" and "010"
        ''' count as different even though they are numerically equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSplitFile) As Boolean
            With objInfo
                If Me.Binary.Equals(.Binary) = False Then Return False
                If Me.Page.Equals(.Page) = False Then Return False
                If Me.MaxSize.Equals(.MaxSize) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
