' Holds black-and-white print limit settings as three text fields for XML serialization. The
' XmlIgnore properties give Boolean and Integer views of the same fields, using VB conversions in
' both directions.
Namespace UserAuth.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CBwPrint
    Private myLimitOn As String = "False"
    Private myPrint As String = "False"
    Private myLimit As String = ""

#Region "Property"
    ''' <summary>LimitON</summary>
    Public Property LimitOn() As String
        Get
            Return myLimitOn
        End Get
        Set(ByVal Value As String)
            myLimitOn = Value
        End Set
    End Property

    ''' <summary>Print</summary>
    Public Property Print() As String
        Get
            Return myPrint
        End Get
        Set(ByVal Value As String)
            myPrint = Value
        End Set
    End Property

    ''' <summary>Limit</summary>
    Public Property Limit() As String
        Get
            Return myLimit
        End Get
        Set(ByVal Value As String)
            myLimit = Value
        End Set
    End Property
#End Region

#Region "インスタンス設定"
    Public Sub New()

    End Sub

    Public Function Copy() As CBwPrint
        Dim objNewInfo As New CBwPrint

        With objNewInfo
            .LimitOn = Me.LimitOn
            .Print = Me.Print
            .Limit = Me.Limit
        End With

        Return objNewInfo
    End Function

    Public Function Equals(ByVal objInfo As CBwPrint) As Boolean

        With objInfo
            If Me.LimitOn.Equals(.LimitOn) = False Then Return False
            If Me.Print.Equals(.Print) = False Then Return False
            If Me.Limit.Equals(.Limit) = False Then Return False
        End With

        Return True

    End Function

#End Region

    ''' <summary>設定項目を全てデフォルト化する。 </summary>
    Public Sub SetDefault()
        ' The Boolean False is stored as the text "False", which matches the initializer.
        myLimitOn = False
        myPrint = False
        myLimit = ""
    End Sub

#Region "LimitON/Print/Limit"
    ''' <summary>LimitOn</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsLimitOn() As Boolean
        Get
            ' "True" and "False" convert directly. Other non-numeric text makes this getter throw
            ' InvalidCastException.
            Return myLimitOn
        End Get
        Set(ByVal Value As Boolean)
            myLimitOn = Value
        End Set
    End Property

    ''' <summary>Print</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPrint() As Boolean
        Get
            Return myPrint
        End Get
        Set(ByVal Value As Boolean)
            myPrint = Value
        End Set
    End Property

    ''' <summary>Limit</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property LimitValue() As Integer
        Get
            ' Empty or non-numeric text reads as 0, so "" and "0" look the same here; "150" reads
            ' as 150.
            If IsNumeric(myLimit) = False Then Return 0
            Return CInt(myLimit)
        End Get
        Set(ByVal Value As Integer)
            ' Writes the number as text: 150 is stored as "150".
            myLimit = Value
        End Set
    End Property
#End Region
End Class
End Namespace
