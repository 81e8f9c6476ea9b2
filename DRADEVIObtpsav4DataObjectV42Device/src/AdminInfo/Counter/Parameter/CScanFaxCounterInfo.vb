' Holds one counter as a type string and a count string, supplying Copy for duplicating an
' instance and Equals for comparing one field at a time.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' スキャン・ファックス　カウント情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

#Region "Constructor"
        Public Sub New()
            ' Equals calls String.Equals on both fields, so they start as empty strings instead of
            ' Nothing.
            myType = ""
            myCount = ""
        End Sub
#End Region

#Region "Properties"
        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myCount As String
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Returns a new instance carrying the same two strings.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfo
            Dim objInfo As New CScanFaxCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison of Type and then Count. A count of "1,000" against
        ''' "1000" returns False. objInfo must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
