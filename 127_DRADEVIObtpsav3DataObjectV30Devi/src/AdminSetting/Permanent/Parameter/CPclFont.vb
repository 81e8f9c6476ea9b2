' Holds seven font-related settings as strings, all empty by default. Copy rebuilds an instance
' field by field. Equals compares the same fields in declaration order and stops at the first
' difference. CPclSetting keeps one of these as its Font and relies on this Copy and Equals for
' its own deep copy and value comparison. Any property added here therefore has to be added to
' both methods for CPclSetting to carry it.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclFont
        ''' <summary>
        ''' All seven fields start as empty strings. So two freshly built instances compare equal,
        ''' and Equals can dereference each property without a null check until a setter stores
        ''' Nothing.
        ''' </summary>
        Private myFontType As String = ""
        Private myPoint As String = ""
        Private myPitch As String = ""
        Private myUnit As String = ""
        Private mySymbol As String = ""
        Private myTypeface As String = ""
        Private myDownloadFontID As String = ""

        ''' <summary>
        ''' FontType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FontType() As String
            Get
                Return Me.myFontType
            End Get
            Set(ByVal Value As String)
                Me.myFontType = Value
            End Set
        End Property

        ''' <summary>
        ''' Point
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Point() As String
            Get
                Return Me.myPoint
            End Get
            Set(ByVal Value As String)
                Me.myPoint = Value
            End Set
        End Property

        ''' <summary>
        ''' Pitch
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pitch() As String
            Get
                Return Me.myPitch
            End Get
            Set(ByVal Value As String)
                Me.myPitch = Value
            End Set
        End Property

        ''' <summary>
        ''' Unit
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Unit() As String
            Get
                Return Me.myUnit
            End Get
            Set(ByVal Value As String)
                Me.myUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Symbol
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Symbol() As String
            Get
                Return Me.mySymbol
            End Get
            Set(ByVal Value As String)
                Me.mySymbol = Value
            End Set
        End Property

        ''' <summary>
        ''' Typeface
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Typeface() As String
            Get
                Return Me.myTypeface
            End Get
            Set(ByVal Value As String)
                Me.myTypeface = Value
            End Set
        End Property

        ''' <summary>
        ''' DownloadFontID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DownloadFontID() As String
            Get
                Return Me.myDownloadFontID
            End Get
            Set(ByVal Value As String)
                Me.myDownloadFontID = Value
            End Set
        End Property

        ''' <summary>Copy用コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>このインスタンスのコピーを生成します</summary>
        ''' <returns>コピーされた新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPclFont
            Dim tmpInfo As New CPclFont
            With tmpInfo
                ' Every property must be listed here. One that is left out comes back as an empty
                ' string in the copy, and a later Equals would then report the copy as different.
                .FontType = Me.FontType
                .Point = Me.Point
                .Pitch = Me.Pitch
                .Unit = Me.Unit
                .Symbol = Me.Symbol
                .Typeface = Me.Typeface
                .DownloadFontID = Me.DownloadFontID
            End With
            Return tmpInfo
        End Function

        ''' <summary>プロパティの値を比較し一致した場合 true を返します</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>一致した場合 true</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPclFont) As Boolean
            With objInfo
                ' Checks run in declaration order and return at the first difference. For example,
                ' two fonts that differ only in DownloadFontID pass six comparisons and fail on
                ' the seventh.
                If Me.FontType.Equals(.FontType) = False Then Return False
                If Me.Point.Equals(.Point) = False Then Return False
                If Me.Pitch.Equals(.Pitch) = False Then Return False
                If Me.Unit.Equals(.Unit) = False Then Return False
                If Me.Symbol.Equals(.Symbol) = False Then Return False
                If Me.Typeface.Equals(.Typeface) = False Then Return False
                If Me.DownloadFontID.Equals(.DownloadFontID) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
