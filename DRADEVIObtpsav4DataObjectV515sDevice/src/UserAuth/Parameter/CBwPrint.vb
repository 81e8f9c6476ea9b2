' Holds a black-and-white print limit as three strings: whether the limit is on, whether printing
' is allowed, and the limit count. With Option Strict Off, the Boolean and Integer accessors write
' back text such as "False" or "25" and read it with VB conversions. The stored strings therefore
' keep the form the XML carries.
Option Strict Off
Option Explicit On
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="BwPrint")> _
    Public Class CBwPrint
        ''' <summary>
        ''' A new instance starts with both flags "False" and the count "0".
        ''' </summary>
        Public Sub New()
            Me.myLimitOn = False.ToString
            Me.myPrint = False.ToString
            Me.myLimit = "0"
        End Sub

        Public Function Copy() As CBwPrint
            Copy = New CBwPrint
            With Copy
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With
        End Function

        ''' <summary>
        ''' The flags compare ignoring case, so "True" matches "true". Limit compares exactly, so
        ''' "0" and "" differ. objInfo and its strings must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBwPrint) As Boolean
            With objInfo
                Equals = False
                If Me.LimitOn.ToLower.Equals(.LimitOn.ToLower) = False Then Exit Function
                If Me.Print.ToLower.Equals(.Print.ToLower) = False Then Exit Function
                If Me.Limit.Equals(.Limit) = False Then Exit Function
            End With
            Return True
        End Function

        ''' <summary>
        ''' Option Strict Off turns False into "False". Limit becomes "" here rather than the
        ''' constructor's "0". LimitValue reads both as 0, but Equals treats them as different.
        ''' </summary>
        Public Sub SetDefault()
            Me.myLimitOn = False
            Me.myPrint = False
            Me.myLimit = ""
        End Sub

        ''' <summary>
        ''' Set/Get Value LimitOn
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LimitOn() As String
            Get
                Return Me.myLimitOn
            End Get
            Set(ByVal Value As String)
                Me.myLimitOn = Value
            End Set
        End Property
        Private myLimitOn As String
        ''' <summary>
        ''' Set/Get Value Print
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal Value As String)
                Me.myPrint = Value
            End Set
        End Property
        Private myPrint As String
        ''' <summary>
        ''' Set/Get Value Limit
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Limit() As String
            Get
                Return Me.myLimit
            End Get
            Set(ByVal Value As String)
                Me.myLimit = Value
            End Set
        End Property
        Private myLimit As String

        ''' <summary>
        ''' Accessor of LimitOn.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' CType accepts "True" or "False" in any case, and also numeric text, where "0" is
                ' False and other numbers are True. Any other text raises an InvalidCastException.
                Return CType(Me.myLimitOn, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myLimitOn = Value
            End Set
        End Property

        ''' <summary>
        ''' Accessor of Print.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Const PRINT_TONERSAVE As String = "tonersave" 'タッチパネルオンリー
        ''' <summary>
        ''' Besides Boolean text, Print may hold the PRINT_TONERSAVE word, which this getter counts
        ''' as printing allowed, ignoring case.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get
                ' A missing or empty value is rewritten as "False" before returning, so reading
                ' the property also repairs the stored field.
                If Me.myPrint Is Nothing OrElse Me.myPrint.Length = 0 Then
                    Me.myPrint = False.ToString
                    Return False
                End If
                If Me.myPrint.ToUpper.Equals(PRINT_TONERSAVE.ToUpper) = True Then
                    Return True
                Else
                    ' Other text goes through CType, so an unrecognized word raises an
                    ' InvalidCastException here.
                    Return CType(Me.myPrint, Boolean)
                End If

            End Get
            Set(ByVal Value As Boolean)
                Me.myPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Accessor of Limit.
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Empty or non-numeric text reads as 0, and "25" reads as 25. A numeric string
                ' beyond the Integer range raises an OverflowException.
                If IsNumeric(Me.myLimit) = False Then
                    Return 0
                Else
                    Return CType(Me.myLimit, Integer)
                End If
            End Get
            Set(ByVal Value As Integer)
                ' Stored as decimal text; for example, 25 becomes "25".
                Me.myLimit = Value
            End Set
        End Property

    End Class
End Namespace
