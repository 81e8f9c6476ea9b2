' Holds one erase setting as text: a frame-erase flag plus a center amount and four edge amounts.
' Each is stored as a String, so XML serialization reads and writes the raw text. The typed views
' (IsFrameErase and the ...Value properties) convert that text to Boolean or Double on read, write
' the converted text back on set, and are kept out of the XML. Equals compares the amounts
' numerically, so "1" and "1.0" match. SetDefault restores the same values the constructor sets.
Option Explicit On

Namespace Address.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COriginalErase
        Public Property FrameErase() As String
            Get
                Return Me.myFrameErase
            End Get
            Set(ByVal value As String)
                Me.myFrameErase = value
            End Set
        End Property
        Private myFrameErase As String

        Public Property Center() As String
            Get
                Return Me.myCenter
            End Get
            Set(ByVal value As String)
                Me.myCenter = value
            End Set
        End Property
        Private myCenter As String

        Public Property Top() As String
            Get
                Return Me.myTop
            End Get
            Set(ByVal value As String)
                Me.myTop = value
            End Set
        End Property
        Private myTop As String

        Public Property Bottom() As String
            Get
                Return Me.myBottom
            End Get
            Set(ByVal value As String)
                Me.myBottom = value
            End Set
        End Property
        Private myBottom As String

        Public Property Left() As String
            Get
                Return Me.myLeft
            End Get
            Set(ByVal value As String)
                Me.myLeft = value
            End Set
        End Property
        Private myLeft As String

        Public Property Right() As String
            Get
                Return Me.myRight
            End Get
            Set(ByVal value As String)
                Me.myRight = value
            End Set
        End Property
        Private myRight As String


        Public Sub New()
            ' The Boolean False is converted to its text form "False", which is the same form
            ' IsFrameErase writes.
            Me.myFrameErase = False
            Me.myCenter = "0"
            Me.myTop = "0"
            Me.myBottom = "0"
            Me.myLeft = "0"
            Me.myRight = "0"
        End Sub

        ''' <summary>
        ''' Builds a new instance and copies each string field across; strings are immutable, so the
        ''' copy and the source then change independently.
        ''' </summary>
        Public Function Copy() As COriginalErase

            Dim buf As New COriginalErase()
            With buf
                .FrameErase = Me.FrameErase
                .Center = Me.Center
                .Top = Me.Top
                .Bottom = Me.Bottom
                .Left = Me.Left
                .Right = Me.Right
            End With

            Return (buf)
        End Function

        ''' <summary>
        ''' Compares the frame-erase flag as a Boolean, then each amount as a Double, but only when
        ''' this instance's text for that amount is numeric; a non-numeric amount on this side is
        ''' skipped rather than compared. objInfo must not be Nothing, since its members are read
        ''' directly.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As COriginalErase) As Boolean

            With objInfo

                ' Going through IsFrameErase on both sides means "True" and "true" count as equal.
                If Me.IsFrameErase.Equals(.IsFrameErase) = False Then Return (False)

                If IsNumeric(Me.Center) Then
                    ' The other instance's Center is converted as well, so it must hold numeric
                    ' text whenever this one does; for example "2" and "2.0" both become 2 and
                    ' compare equal.
                    If (CType(Me.Center, Double) <> CType(.Center, Double)) Then Return False
                End If

                If IsNumeric(Me.Top) Then
                    If (CType(Me.Top, Double) <> CType(.Top, Double)) Then Return False
                End If

                ' Bottom is compared through BottomValue on both sides, so a non-numeric Bottom on
                ' objInfo counts as 0 instead of being converted directly.
                If IsNumeric(Me.BottomValue) Then
                    If (Me.BottomValue <> .BottomValue) Then Return False
                End If

                If IsNumeric(Me.Left) Then
                    If (CType(Me.Left, Double) <> CType(.Left, Double)) Then Return False
                End If

                If IsNumeric(Me.Right) Then
                    If (CType(Me.Right, Double) <> CType(.Right, Double)) Then Return False
                End If

            End With

            Return (True)
        End Function

        Public Sub SetDefault()
            Me.myFrameErase = False
            Me.myCenter = "0"
            Me.myTop = "0"
            Me.myBottom = "0"
            Me.myLeft = "0"
            Me.myRight = "0"
        End Sub

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsFrameErase() As Boolean
            Get
                ' Parses the stored text: "True" or "False" in any case works, numeric text gives
                ' True unless it is zero, and other text raises an exception on read.
                Return CType(Me.myFrameErase, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", the same form that the constructor and SetDefault use.
                Me.myFrameErase = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML so that the amount is serialized only once, as the Center text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property CenterValue() As Double
            Get
                ' Text that is not numeric reads as 0 instead of failing; for example, Center
                ' "12.5" gives 12.5 and "abc" gives 0.
                If (IsNumeric(Me.myCenter)) Then
                    Return CType(Me.myCenter, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                ' Writes the number back as text, for example 3 becomes "3", so the XML-visible
                ' Center changes too.
                Me.myCenter = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property TopValue() As Double
            Get
                ' Same rule as CenterValue: the text is converted only when it is numeric, and
                ' otherwise the value is 0.
                If (IsNumeric(Me.myTop)) Then
                    Return CType(Me.myTop, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myTop = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property BottomValue() As Double
            Get
                If (IsNumeric(Me.myBottom)) Then
                    Return CType(Me.myBottom, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myBottom = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property LeftValue() As Double
            Get
                If (IsNumeric(Me.myLeft)) Then
                    Return CType(Me.myLeft, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myLeft = CType(value, String)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property RightValue() As Double
            Get
                If (IsNumeric(Me.myRight)) Then
                    Return CType(Me.myRight, Double)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                Me.myRight = CType(value, String)
            End Set
        End Property

    End Class

End Namespace
