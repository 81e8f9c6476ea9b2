Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' TIFF設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTiffSetting

        ''' <summary>用紙自動選択</summary>
        Private myAutoPaperSelect As String = ""
        ''' <summary>画像位置</summary>
        Private myImagePosition As String = ""

        ''' <summary>
        ''' Both properties store any string as given. No value is checked.
        ''' </summary>
        Public Property AutoPaperSelect() As String
            Get
                Return myAutoPaperSelect
            End Get
            Set(ByVal value As String)
                myAutoPaperSelect = value
            End Set
        End Property

        Public Property ImagePosition() As String
            Get
                Return myImagePosition
            End Get
            Set(ByVal value As String)
                myImagePosition = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Both fields are immutable strings, so copying them yields an independent object.
        ''' </summary>
        Public Function Copy() As CTiffSetting
            Dim objNew As New CTiffSetting
            With objNew
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Values are compared ordinally and case-sensitively.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            With objInfo
                If Me.AutoPaperSelect.Equals(.AutoPaperSelect) = False Then Return False
                If Me.ImagePosition.Equals(.ImagePosition) = False Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
