' Same shape as the black-and-white print limit, applied to color printing: three string fields
' for XML, "False" flags and an empty limit by default, and XmlIgnore Boolean and Integer views
' that convert on every read and write. Copy returns a new object with the same three strings,
' Equals compares them ordinally in order, and SetDefault restores the constructor values.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType([Namespace]:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CColorPrint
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
            ' "False" here is what CStr(False) yields, so CBool in the Boolean views can read it
            ' back.
            myLimitOn = CStr(False)
            myPrint = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CColorPrint

            Dim retObj As New CColorPrint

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
        Public Overloads Function Equals(ByVal objInfo As CColorPrint) As Boolean

            With objInfo

                ' Stops at the first differing string; a null objInfo or a Nothing field throws
                ' NullReferenceException.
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

                ' "" or any text CBool cannot convert throws InvalidCastException; the setter only
                ' ever writes "True" or "False".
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

        ' ******** インポート不要項目 *****************
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get

                ' "abc" and "" read as 0 and "250" reads as 250; reading this value and writing it
                ' back turns "" into "0".
                If IsNumeric(myLimit) = False Then

                    Return 0
                Else

                    ' CInt rounds fractional text to the nearest whole number and throws
                    ' OverflowException outside the Integer range.
                    Return CInt(myLimit)
                End If

            End Get
            Set(ByVal value As Integer)

                ' Replaces the stored text with the digits of the value, so later ordinal
                ' comparisons see that exact form.
                myLimit = CStr(value)

            End Set
        End Property


    End Class

End Namespace
