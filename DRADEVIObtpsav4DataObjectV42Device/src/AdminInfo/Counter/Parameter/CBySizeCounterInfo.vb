' Stores one by-size counter entry as four text properties: index, size code, paper type and
' count. Copy creates a new entry with the same four values. Equals compares them one by one with
' string equality, stopping at the first difference.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' CBySizeCounterInfo
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CBySizeCounterInfo Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            ' All four start as empty text rather than Nothing, so Copy and Equals work on a fresh
            ' instance. Count stays text and is only parsed by the list's GetByType.
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub
#End Region

#Region "Properties"
        Private myIndex As String
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Private mySizeCode As String
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property
        Private myPaperType As String
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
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
        Public Function Copy() As CBySizeCounterInfo
            ' Strings are immutable, so copying the references gives an entry independent of this
            ' one.
            Dim objInfo As New CBySizeCounterInfo

            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' objInfo must not be Nothing, since its properties are read without a check.
            ' String.Equals is ordinal and case-sensitive, and a Nothing property on objInfo
            ' compares unequal.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.PaperType.Equals(.PaperType) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            ' This overload does not override Object.Equals, so collection lookups such as
            ' Contains still compare references.
            Return True
        End Function
#End Region

    End Class
End Namespace
