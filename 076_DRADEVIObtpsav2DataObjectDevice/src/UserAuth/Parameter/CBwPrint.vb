' Stores one user's black-and-white print limit as three strings for XML, with Boolean and Integer
' views over the same fields that the serializer skips. The flags hold CStr(Boolean) text, "False"
' by default, and Limit holds a count as text, with "" meaning unset. Copy, Equals and SetDefault
' work field by field, in the same way as the user setting that owns this object.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType([Namespace]:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CBwPrint
        Inherits Object

        Private myLimitOn As String
        Private myPrint As String
        Private myLimit As String

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal value As String)
                myLimitOn = value
            End Set
        End Property
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal value As String)
                myLimit = value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()
            ' CStr(False) is "False", the form that the IsLimitOn and IsPrint getters turn back
            ' into a Boolean with CBool.
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CBwPrint

            Dim retObj As New CBwPrint

            With retObj
                .LimitOn = Me.LimitOn
                .Print = Me.Print
                .Limit = Me.Limit
            End With

            Return retObj

        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBwPrint) As Boolean

            With objInfo

                ' Ordinal comparison: "False" and "false" differ. objInfo and these fields must be
                ' non-null, or this throws NullReferenceException.
                If Me.LimitOn.Equals(.LimitOn) = False Then Return False
                If Me.Print.Equals(.Print) = False Then Return False
                If Me.Limit.Equals(.Limit) = False Then Return False

            End With

            Return True


        End Function

        Public Sub SetDefault()
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        ' ******** インポート、エクスポート用項目 *****************
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get

                ' Works only on text that CBool can convert, such as the "True" or "False" the
                ' setter writes; "" or other text throws InvalidCastException.
                Return CBool(Me.myLimitOn)

            End Get
            Set(ByVal value As Boolean)

                Me.myLimitOn = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrint() As Boolean
            Get

                Return CBool(Me.myPrint)

            End Get
            Set(ByVal value As Boolean)

                Me.myPrint = CStr(value)

            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get

                ' Empty or non-numeric Limit reads as 0, so "" and "0" both give 0 here even
                ' though Equals treats them as different.
                If IsNumeric(myLimit) = False Then

                    Return 0
                Else

                    ' CInt rounds fractional text ("12.7" gives 13) and throws OverflowException
                    ' for numbers outside the Integer range.
                    Return CInt(myLimit)
                End If

            End Get
            Set(ByVal value As Integer)

                ' Writing 0 stores "0", not the "" that the constructor and SetDefault use.
                myLimit = CStr(value)

            End Set
        End Property


    End Class

End Namespace
