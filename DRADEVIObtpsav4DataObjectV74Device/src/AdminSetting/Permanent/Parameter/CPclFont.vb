Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Font selection for the PCL print language. Every value is text, and point size, pitch and
    ''' IDs are neither parsed nor range-checked here.
    ''' </summary>
    Public Class CPclFont

#Region "Constant"

#End Region

#Region "Variable"
        Private myFontType As String
        Private myPoint As String
        Private myPitch As String
        Private myUnit As String
        Private mySymbol As String
        Private myTypeface As String
        Private myDownloadFontID As String
#End Region

#Region "Property"
        Public Property FontType() As String
            Get
                Return myFontType
            End Get
            Set(ByVal value As String)
                myFontType = value
            End Set
        End Property

        ' Fontポイント
        Public Property Point() As String
            Get
                Return myPoint
            End Get
            Set(ByVal value As String)
                myPoint = value
            End Set
        End Property

        ' Fontピッチ
        Public Property Pitch() As String
            Get
                Return myPitch
            End Get
            Set(ByVal value As String)
                myPitch = value
            End Set
        End Property

        ' ピッチ単位
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        ' シンボルセット
        Public Property Symbol() As String
            Get
                Return mySymbol
            End Get
            Set(ByVal value As String)
                mySymbol = value
            End Set
        End Property

        ' 固定ピッチフォントを選択した場合に選択したフォントID
        Public Property Typeface() As String
            Get
                Return myTypeface
            End Get
            Set(ByVal value As String)
                myTypeface = value
            End Set
        End Property

        ' ダウンロードフォントを選択した場合に選択されたフォントのフォントID
        Public Property DownloadFontID() As String
            Get
                Return myDownloadFontID
            End Get
            Set(ByVal value As String)
                myDownloadFontID = value
            End Set
        End Property

#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' Class Initialize
        ''' </summary>
        ''' <remarks></remarks>

        Public Sub New()
            ' All fields start as "" so this class's Equals, and CPclSetting.Equals through it,
            ' run without null checks.
            myFontType = ""
            myPoint = ""
            myPitch = ""
            myUnit = ""
            mySymbol = ""
            myTypeface = ""
            myDownloadFontID = ""
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Create Copy of CPclFont
        ''' </summary>
        Public Function Copy() As CPclFont
            ' The fields are strings, so copying the references gives an independent copy.
            Dim obNew As New CPclFont

            With obNew
                .FontType = Me.FontType
                .Point = Me.Point
                .Pitch = Me.Pitch
                .Unit = Me.Unit
                .Symbol = Me.Symbol
                .Typeface = Me.Typeface
                .DownloadFontID = Me.DownloadFontID
            End With
            Return obNew
        End Function

        ''' <summary>
        ''' Compare Object
        ''' </summary>
        ''' <param name="objInfo">CPclFont</param>
        ''' <returns>True:Equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPclFont) As Boolean
            ' All seven fields are compared ordinally, so a point value of "12" and "12.0" differ.
            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.FontType.Equals(.FontType) Then Return False

                If Not Me.Point.Equals(.Point) Then Return False

                If Not Me.Pitch.Equals(.Pitch) Then Return False

                If Not Me.Unit.Equals(.Unit) Then Return False

                If Not Me.Symbol.Equals(.Symbol) Then Return False

                If Not Me.Typeface.Equals(.Typeface) Then Return False

                If Not Me.DownloadFontID.Equals(.DownloadFontID) Then Return False

            End With


            Return True
        End Function
#End Region

    End Class

End Namespace
