' Keeps an on/off switch and a limit as strings for XML, with IsLimitOn and LimitValue as Boolean
' and Integer views that the serializer skips and that convert on every access; Copy and Equals
' let callers snapshot the setting and test it for changes.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(TypeName:="UserBoxLimit")>
    Public Class CUserBoxLimit
        Private myLimitOn As String = "Off"
        Private myLimit As String = "0"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value>On/Off</value>
        ''' <returns>On/Off</returns>
        ''' <remarks>On/Off</remarks>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        ''' <summary>
        ''' Limit値
        ''' </summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        ''' <summary>
        ''' 複製します。
        ''' </summary>
        Public Function Copy() As CUserBoxLimit
            Dim info As New CUserBoxLimit()
            With info
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return info
        End Function

        ''' <summary>
        ''' [必須]比較します。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxLimit) As Boolean
            With objInfo
                ' objInfo must not be Nothing; LimitOn is compared ignoring case, so "On" matches
                ' "on".
                If Not Me.LimitOn.ToLower().Equals(.LimitOn.ToLower()) Then Return False
                ' The limit counts only while this side is on: two "Off" settings with limits "5"
                ' and "9" are equal.
                If Me.IsLimitOn AndAlso Not Me.Limit.Equals(.Limit) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' [必須]デフォルト値をセットします。
        ''' </summary>
        Public Sub SetDefault()
            Me.myLimitOn = "Off"
            Me.myLimit = "0"
        End Sub

        ''' <summary>
        ''' LimitOn
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Only the exact text "Off" reads as False; "off" or an empty string reads as
                ' True.
                Return Not (myLimitOn = "Off")
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property

        ''' <summary>LimitValue属性</summary>
        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Text that is not numeric, such as "", gives 0; numeric text goes to CInt, which
                ' rounds "2.5" to 2 and throws OverflowException past the Integer range.
                If IsNumeric(Limit) = False Then
                    Return 0
                End If
                Return CInt(Limit)
            End Get
            Set(ByVal value As Integer)
                ' Stores the number as text, so 150 becomes "150".
                Limit = CStr(value)
            End Set
        End Property
    End Class
End Namespace
