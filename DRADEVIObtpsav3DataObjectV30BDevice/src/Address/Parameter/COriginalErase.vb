' Holds frame-erase settings: a flag kept as the string form of a Boolean, and centre, top,
' bottom, left and right widths kept as numeric strings that start at "0". XML serialization sees
' only the string properties. The XmlIgnore Boolean and Double properties read and write the same
' fields and convert on every access, so the two views never hold different values. Copy transfers
' the six strings and SetDefault restores the field initializers. Equals compares the flag as a
' Boolean and the widths as numbers rather than as text.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' 原稿消し設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COriginalErase

        '''<summary>枠消し</summary>
        Private myFrameErase As String = CStr(False)
        ''' <summary>
        ''' Starting at "0" keeps each width numeric from the start, so the Double views and Equals
        ''' convert it without falling back.
        ''' </summary>
        Private myCenter As String = "0"
        Private myTop As String = "0"
        Private myBottom As String = "0"
        Private myLeft As String = "0"
        Private myRight As String = "0"

        ''' <summary>枠消し</summary>
        Public Property FrameErase() As String
            Get
                Return myFrameErase
            End Get
            Set(ByVal strValue As String)
                myFrameErase = strValue
            End Set
        End Property

        ''' <summary>中央(mm)</summary>
        Public Property Center() As String
            Get
                Return myCenter
            End Get
            Set(ByVal strValue As String)
                myCenter = strValue
            End Set
        End Property

        ''' <summary>上(mm)</summary>
        Public Property Top() As String
            Get
                Return myTop
            End Get
            Set(ByVal strValue As String)
                myTop = strValue
            End Set
        End Property

        ''' <summary>下(mm)</summary>
        Public Property Bottom() As String
            Get
                Return myBottom
            End Get
            Set(ByVal strValue As String)
                myBottom = strValue
            End Set
        End Property

        ''' <summary>左(mm)</summary>
        Public Property Left() As String
            Get
                Return myLeft
            End Get
            Set(ByVal strValue As String)
                myLeft = strValue
            End Set
        End Property

        ''' <summary>右(mm)</summary>
        Public Property Right() As String
            Get
                Return myRight
            End Get
            Set(ByVal strValue As String)
                myRight = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COriginalErase
            Dim originalErase As New COriginalErase
            With originalErase
                .FrameErase = Me.FrameErase
                .Center = Me.Center
                .Top = Me.Top
                .Bottom = Me.Bottom
                .Left = Me.Left
                .Right = Me.Right
            End With
            Return originalErase
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COriginalErase) As Boolean
            With objInfo
                ' Compared as Booleans, so "True" and "true" match; a flag string that CBool
                ' cannot convert throws InvalidCastException.
                If Not Me.IsFrameErase.Equals(.IsFrameErase) Then Return False
                ' A width is checked only when this side is numeric, so a non-numeric Me.Center
                ' skips the field. A numeric Me.Center against a non-numeric other value makes
                ' CDbl throw InvalidCastException. Comparing as Double makes "5" and "5.0" equal.
                If IsNumeric(Me.Center) AndAlso CDbl(Me.Center) <> CDbl(.Center) Then Return False
                If IsNumeric(Me.Top) AndAlso CDbl(Me.Top) <> CDbl(.Top) Then Return False
                ' Bottom is read through BottomValue, which already turns non-numeric text into 0.
                ' IsNumeric is therefore True here, and non-numeric bottoms on either side compare
                ' as 0: "abc" against "0" counts as equal.
                If IsNumeric(Me.BottomValue) AndAlso CDbl(Me.BottomValue) <> CDbl(.BottomValue) Then Return False
                If IsNumeric(Me.Left) AndAlso CDbl(Me.Left) <> CDbl(.Left) Then Return False
                If IsNumeric(Me.Right) AndAlso CDbl(Me.Right) <> CDbl(.Right) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores exactly the field initializer values, so a reset instance equals a freshly
            ' constructed one under Equals.
            myFrameErase = CStr(False)
            myCenter = "0"
            myTop = "0"
            myBottom = "0"
            myLeft = "0"
            myRight = "0"
        End Sub

        '''<summary>枠消し</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFrameErase() As Boolean
            Get
                ' The initializer's CStr(False) gives "False", which CBool reads back as False;
                ' the setter writes through CStr, so the string stays convertible after it runs.
                Return CBool(myFrameErase)
            End Get
            Set(ByVal flagValue As Boolean)
                myFrameErase = CStr(flagValue)
            End Set
        End Property

        ''' <summary>
        ''' The getter returns 0 for non-numeric text instead of throwing, so callers cannot tell
        ''' "0" from unreadable text. The setter stores CStr of the value, which follows the current
        ''' culture's number format.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property CenterValue() As Double
            Get
                If IsNumeric(myCenter) = True Then
                    Return CDbl(myCenter)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                myCenter = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as CenterValue, applied to the top width.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property TopValue() As Double
            Get
                If IsNumeric(myTop) = True Then
                    Return CDbl(myTop)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                myTop = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as CenterValue, applied to the bottom width; Equals relies on this
        ''' getter.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property BottomValue() As Double
            Get
                If IsNumeric(myBottom) = True Then
                    Return CDbl(myBottom)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                myBottom = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as CenterValue, applied to the left width.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LeftValue() As Double
            Get
                If IsNumeric(myLeft) = True Then
                    Return CDbl(myLeft)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                myLeft = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as CenterValue, applied to the right width.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property RightValue() As Double
            Get
                If IsNumeric(myRight) = True Then
                    Return CDbl(myRight)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                myRight = CStr(value)
            End Set
        End Property

    End Class
End Namespace
