' Holds one counter as a type string and a count string, with Copy producing a separate instance
' and Equals testing both fields.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CPrintCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CPrintCounterInfo Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            ' Initialising to empty strings keeps Equals from calling a method on Nothing.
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
        ''' Field-by-field copy. Because both fields are immutable strings, later changes to either
        ''' object do not affect the other.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            Dim objInfo As New CPrintCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Type is checked before Count, and both comparisons are ordinal. For example, Type "A4"
        ''' against "a4" returns False. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
