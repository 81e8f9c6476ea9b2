' Holds one counter as two strings, a type label and a count, with Copy building a new instance
' field by field and Equals comparing the two fields. The XmlTypeAttribute puts the class in the
' given namespace when it is XML-serialized.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CCopyCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CCopyCounterInfo Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            ' Both fields start as empty strings so that Equals can call String.Equals on them
            ' directly; Equals needs them to stay non-Nothing.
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
        ''' Strings are immutable in .NET, so assigning them gives a copy that changes independently
        ''' of this object.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            Dim objInfo As New CCopyCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Compares Type, then Count, with ordinal, case-sensitive String.Equals, so a count of
        ''' "010" does not equal "10". objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
