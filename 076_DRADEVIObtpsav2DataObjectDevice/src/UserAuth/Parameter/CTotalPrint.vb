' Holds one user's overall print limit: a count as text, "" when unset, and an on/off flag as
' CStr(Boolean) text, "False" by default. Copy, Equals and SetDefault act on those two strings.
' The XmlIgnore properties convert them to Boolean and Integer on each access without changing
' what is serialized.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType([Namespace]:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CTotalPrint
        Inherits Object

        Private myLimit As String
        Private myLimitOn As String

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property

        Public Sub New()
            myLimit = ""
            myLimitOn = CStr(False)
        End Sub

        Public Function Copy() As CTotalPrint

            Dim retObj As New CTotalPrint

            With retObj
                .Limit = Me.Limit
                .LimitOn = Me.LimitOn
            End With

            Return retObj

        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalPrint) As Boolean

            With objInfo

                ' Limit is compared before LimitOn, each ordinally; objInfo must be non-null.
                If Me.Limit.Equals(.Limit) = False Then Return False
                If Me.LimitOn.Equals(.LimitOn) = False Then Return False

            End With

            Return True


        End Function

        Public Sub SetDefault()
            myLimit = ""
            myLimitOn = CStr(False)
        End Sub

        ' ******** インポート、エクスポート用項目 *****************
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' "" or any other text that CBool cannot convert throws InvalidCastException.
                Return CBool(Me.myLimitOn)
            End Get
            Set(ByVal value As Boolean)
                Me.myLimitOn = CStr(value)
            End Set
        End Property

        ' ******** インポート不要項目 *****************

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' "" and non-numeric text read as 0; "300" reads as 300, and "12.7" rounds to 13
                ' through CInt.
                If IsNumeric(myLimit) = False Then
                    Return 0
                Else
                    Return CInt(myLimit)
                End If
            End Get
            Set(ByVal value As Integer)
                ' Every write stores digits, so 0 becomes "0", which Equals treats as different
                ' from the default "".
                Me.myLimit = CStr(value)
            End Set
        End Property
    End Class
End Namespace
