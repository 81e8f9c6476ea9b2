' Pairs a CDateAndTime value with two text settings, DisplyType and DefaultType, whose contents
' are not checked here. Copy duplicates the value through CDateAndTime.Copy, which in turn copies
' its zone. Equals compares the value first and then the two strings, stopping at the first
' mismatch.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Date and Time Control Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CDateAndTimeControl
        ''' <summary>
        ''' Created at construction, so Value is not Nothing unless a caller assigns Nothing; Copy
        ''' and Equals both rely on that.
        ''' </summary>
        Private myValue As New CDateAndTime()
        Private myDisplyType As String = ""
        Private myDefaultType As String = ""
        ''' <summary>
        ''' Date and Time Value
        ''' </summary>
        Public Property Value() As CDateAndTime
            Get
                Return myValue
            End Get
            Set(ByVal value As CDateAndTime)
                myValue = value
            End Set
        End Property
        ''' <summary>
        ''' Display Type
        ''' </summary>
        Public Property DisplyType() As String
            Get
                Return myDisplyType
            End Get
            Set(ByVal value As String)
                myDisplyType = value
            End Set
        End Property
        ''' <summary>
        ''' Default Type
        ''' </summary>
        Public Property DefaultType() As String
            Get
                Return myDefaultType
            End Get
            Set(ByVal value As String)
                myDefaultType = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTimeControl
            Dim objCopy As New CDateAndTimeControl()
            With objCopy
                ' Copies the date and time together with its zone, so the two controls share no
                ' mutable objects.
                .Value = Value.Copy()
                .DisplyType = DisplyType
                .DefaultType = DefaultType
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTimeControl) As Boolean
            With objInfo
                ' The date comparison runs first, and a difference there returns False before the
                ' type strings are examined. objInfo must not be Nothing.
                If Not Value.Equals(.Value) Then Return False
                If Not DisplyType.Equals(.DisplyType) Then Return False
                If Not DefaultType.Equals(.DefaultType) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
