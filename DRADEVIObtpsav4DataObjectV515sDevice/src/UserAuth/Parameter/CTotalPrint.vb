' Holds a total-print limit as two strings, the limit and an on/off flag, so that XmlSerializer
' writes them as text. IsLimitOn and LimitValue give typed views of them that XML ignores. Equals
' treats two limits as equal when both are off, whatever their limit text.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CTotalPrint
        Private myLimit As String
        Private myLimitOn As String

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Sub New()
            myLimit = ""
            ' The flag is stored as Boolean text. IsLimitOn relies on CBool reading it, so it must
            ' stay text that CBool accepts, such as "True", "False" or a number.
            myLimitOn = "False"
        End Sub

        Public Function Copy() As CTotalPrint
            Dim myClone As New CTotalPrint
            With myClone
                .Limit = Me.Limit
                .LimitOn = Me.LimitOn
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Example: both off, with Limit "10" and Limit "20", gives True, while both on with those
        ''' limits gives False. Flag text that CBool cannot read raises InvalidCastException here.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTotalPrint) As Boolean
            With objInfo
                Dim myThisLimitOn As Boolean = Me.IsLimitOn
                Dim myInfoLimitOn As Boolean = .IsLimitOn
                If myThisLimitOn <> myInfoLimitOn Then Return False
                If myThisLimitOn = True AndAlso Me.Limit.Equals(.Limit) = False Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myLimit = ""
            myLimitOn = CStr(False)
        End Sub

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric text such as "" gives 0. Numeric text goes through CInt, which
                ' rounds "2.6" to 3 and raises OverflowException beyond the Integer range.
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                myLimit = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
