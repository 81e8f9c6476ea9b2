' Groups seven string values for a font selection, each a plain read/write property that
' XmlSerializer writes as its own element. The constructor sets all seven to empty strings, so a
' new instance has no Nothing members and Equals can run on it. Copy copies the seven values into
' a fresh instance, and Equals walks them in declaration order and stops at the first mismatch.
' CPclSetting holds one of these in its Font property and goes through it for both Copy and
' Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclFont
#Region " フィールド "

        Private myFontType As String
        Private myPoint As String
        Private myPitch As String
        Private myUnit As String
        Private mySymbol As String
        Private myTypeface As String
        Private myDownloadFontID As String
#End Region
#Region " プロパティ "
        Public Property FontType() As String
            Set(ByVal Value As String)
                ' Point, Pitch and the other values are kept as text exactly as given; nothing in
                ' this class parses or range-checks them.
                Me.myFontType = Value
            End Set
            Get
                Return Me.myFontType
            End Get
        End Property
        Public Property Point() As String
            Set(ByVal Value As String)
                Me.myPoint = Value
            End Set
            Get
                Return Me.myPoint
            End Get
        End Property
        Public Property Pitch() As String
            Set(ByVal Value As String)
                Me.myPitch = Value
            End Set
            Get
                Return Me.myPitch
            End Get
        End Property
        Public Property Unit() As String
            Set(ByVal Value As String)
                Me.myUnit = Value
            End Set
            Get
                Return Me.myUnit
            End Get
        End Property
        Public Property Symbol() As String
            Set(ByVal Value As String)
                Me.mySymbol = Value
            End Set
            Get
                Return Me.mySymbol
            End Get
        End Property
        Public Property Typeface() As String
            Set(ByVal Value As String)
                Me.myTypeface = Value
            End Set
            Get
                Return Me.myTypeface
            End Get
        End Property
        Public Property DownloadFontID() As String
            Set(ByVal Value As String)
                Me.myDownloadFontID = Value
            End Set
            Get
                Return Me.myDownloadFontID
            End Get
        End Property
#End Region
#Region "コンストラクター"
        Public Sub New()
            ' Every field starts empty, so a default instance equals another default instance
            ' because "".Equals("") is True.
            Me.myFontType = ""
            Me.myPoint = ""
            Me.myPitch = ""
            Me.myUnit = ""
            Me.mySymbol = ""
            Me.myTypeface = ""
            Me.myDownloadFontID = ""
        End Sub
#End Region
#Region "コピー関数"
        Public Function Copy() As CPclFont
            ' New sets empty defaults, which the seven assignments below then overwrite.
            Dim objInfo As New CPclFont
            With objInfo
                .FontType = Me.FontType
                .Point = Me.Point
                .Pitch = Me.Pitch
                .Unit = Me.Unit
                .Symbol = Me.Symbol
                .Typeface = Me.Typeface
                .DownloadFontID = Me.DownloadFontID
            End With
            Return objInfo
        End Function
#End Region
#Region "Equalsファンクション"
        Public Function Equals(ByVal objInfo As CPclFont) As Boolean
            With objInfo
                ' Each field is compared ordinally and case-sensitively, so Point "10" against
                ' "10.0" counts as different even though the numbers match. objInfo and all seven
                ' of this instance's strings must be non-Nothing.
                If Not Me.FontType.Equals(.FontType) Then
                    Return False
                End If
                If Not Me.Point.Equals(.Point) Then
                    Return False
                End If
                If Not Me.Pitch.Equals(.Pitch) Then
                    Return False
                End If
                If Not Me.Unit.Equals(.Unit) Then
                    Return False
                End If
                If Not Me.Symbol.Equals(.Symbol) Then
                    Return False
                End If
                If Not Me.Typeface.Equals(.Typeface) Then
                    Return False
                End If
                If Not Me.DownloadFontID.Equals(.DownloadFontID) Then
                    Return False
                End If
            End With
            ' Reached only after all seven fields matched exactly.
            Return True
        End Function
#End Region

    End Class
End Namespace
