' Holds a PCL font description as seven strings: font type, point, pitch, unit, symbol, typeface
' and download font ID, all empty by default. Copy transfers the seven strings into a new
' instance. Equals compares them in the same order and returns False at the first mismatch.
' CPclSetting holds one of these as its Font and calls these two methods for its own copy and
' comparison.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPclFont

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Every field starts empty rather than Nothing, so Equals can call String.Equals on each
        ''' of them on a new instance. A setter given Nothing removes that guarantee for its field.
        ''' </summary>
        Private myFontType As String = ""
        ''' <summary>
        ''' Point and pitch are kept as text, so numeric forms such as "12" and "12.0" count as
        ''' different values in Equals.
        ''' </summary>
        Private myPoint As String = ""
        Private myPitch As String = ""
        Private myUnit As String = ""
        Private mySymbol As String = ""
        Private myTypeface As String = ""
        Private myDownloadFontID As String = ""

        ''' <summary>Font Type</summary>
        Public Property FontType() As String
            Get
                Return myFontType
            End Get
            Set(ByVal value As String)
                myFontType = value
            End Set
        End Property
        ''' <summary>Point</summary>
        Public Property Point() As String
            Get
                Return myPoint
            End Get
            Set(ByVal value As String)
                myPoint = value
            End Set
        End Property
        ''' <summary>Pitch</summary>
        Public Property Pitch() As String
            Get
                Return myPitch
            End Get
            Set(ByVal value As String)
                myPitch = value
            End Set
        End Property
        ''' <summary>Unit</summary>
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property
        ''' <summary>Symbol</summary>
        Public Property Symbol() As String
            Get
                Return mySymbol
            End Get
            Set(ByVal value As String)
                mySymbol = value
            End Set
        End Property
        ''' <summary>Typeface</summary>
        Public Property Typeface() As String
            Get
                Return myTypeface
            End Get
            Set(ByVal value As String)
                myTypeface = value
            End Set
        End Property
        ''' <summary>Download Font ID</summary>
        Public Property DownloadFontID() As String
            Get
                Return myDownloadFontID
            End Get
            Set(ByVal value As String)
                myDownloadFontID = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CPclFont</returns>
        Public Function Copy() As CPclFont
            ' All seven fields are strings, so this copy shares no object that either instance
            ' could change for the other.
            Dim newObj As New CPclFont
            With newObj
                .FontType = FontType
                .Point = Point
                .Pitch = Pitch
                .Unit = Unit
                .Symbol = Symbol
                .Typeface = Typeface
                .DownloadFontID = DownloadFontID
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CPclFont) As Boolean
            ' Precondition: objInfo is not Nothing, because the With block reads its members
            ' directly. The order of checks only decides which field ends the comparison; the
            ' result is the same.
            With objInfo
                If Not FontType.Equals(.FontType) Then
                    Return False
                End If
                If Not Point.Equals(.Point) Then
                    Return False
                End If
                If Not Pitch.Equals(.Pitch) Then
                    Return False
                End If
                If Not Unit.Equals(.Unit) Then
                    Return False
                End If
                If Not Symbol.Equals(.Symbol) Then
                    Return False
                End If
                If Not Typeface.Equals(.Typeface) Then
                    Return False
                End If
                ' DownloadFontID takes part in equality like the other fields, so two fonts that
                ' differ only in this ID are unequal.
                If Not DownloadFontID.Equals(.DownloadFontID) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
