' Holds one counter as a type string and a count string. CModeCounterInfoList copies and compares
' its items through this class's Copy and Equals, so those two methods decide how that list
' behaves.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CModeCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CModeCounterInfo Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            ' Empty strings rather than Nothing, which Equals relies on when it calls methods on
            ' both fields.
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
        ''' Both properties are strings, so this per-field assignment is enough to make the copy
        ''' independent.
        ''' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Stops at the first field that differs. The text is compared ordinally, so "5" and "05"
        ''' are unequal. Callers must not pass Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
