' Holds the settings for splitting binary data: an enable flag kept as "True"/"False" text and a
' division size kept as a string. IsEnable converts the flag with CBool and CStr. DispDivisionSize
' shows the size divided by 100 and multiplies by 100 when written. Only Enable and DivisionSize
' go to XML, and Copy and Equals use those two strings.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CBinaryDivision
        Private myEnable As String
        Private myDivisionSize As String
        ''' <summary>
        ''' This constant is both the smallest size that shows more than the fallback "1" and the
        ''' divisor for the shown value.
        ''' </summary>
        Private Const DIVISIONSIZE_MIN As Double = 100

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property DivisionSize() As String
            Get
                Return Me.myDivisionSize
            End Get
            Set(ByVal value As String)
                Me.myDivisionSize = value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = "False"
            ' The size is empty until set, so DispDivisionSize reports "1" for a new instance.
            Me.myDivisionSize = ""
        End Sub

        Public Function Copy() As CBinaryDivision
            Dim BinaryDivisionItemCopy As New CBinaryDivision
            With BinaryDivisionItemCopy
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize
            End With
            Return BinaryDivisionItemCopy
        End Function

        Public Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DivisionSize.Equals(.DivisionSize) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True" or "False" in any case, or numeric text. Any other text,
                ' including an empty string, throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Disp value is DivisionSize/100
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Non-numeric text and sizes under 100 both show as "1"; for example, "50" shows
                ' "1".
                If (Not IsNumeric(Me.myDivisionSize)) OrElse (CDbl(Me.myDivisionSize) < DIVISIONSIZE_MIN) Then
                    Return CStr(1)
                End If
                ' CInt rounds half to even: "250" gives 2.5 and shows "2", "350" shows "4", and
                ' "1000" shows "10".
                Return CStr(CInt(CDbl(Me.myDivisionSize) / DIVISIONSIZE_MIN))
            End Get
            Set(ByVal value As String)
                ' Non-numeric input is stored unchanged, so DivisionSize keeps the raw text while
                ' the getter shows "1".
                If Not IsNumeric(value) Then
                    Me.myDivisionSize = value
                Else
                    ' CInt rounds before the multiply, so "3" stores "300" and "2.6" also stores
                    ' "300". Input above 21,474,836 overflows the Integer product and throws
                    ' OverflowException.
                    Me.myDivisionSize = CStr(CInt(value) * 100)
                End If
            End Set
        End Property

    End Class

End Namespace
