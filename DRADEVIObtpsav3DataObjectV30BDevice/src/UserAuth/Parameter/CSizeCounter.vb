' Records a count against a size code, both kept as text. Copy gives an independent clone and
' Equals compares the two fields.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CSizeCounter
        Inherits Object

        ''' <summary>
        ''' No shown code parses these, so Count "5" and "05" remain different values to Equals.
        ''' </summary>
        Private mySizeCode As String
        Private myCount As String

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings instead of Nothing keep Equals from throwing on a new object.
        ''' </summary>
        Public Sub New()
            mySizeCode = ""
            myCount = ""
        End Sub

        Public Function Copy() As CSizeCounter

            Dim retObj As New CSizeCounter

            With retObj
                .SizeCode = Me.SizeCode
                .Count = Me.Count

            End With

            Return retObj

        End Function

        ''' <summary>
        ''' The comparison is case-sensitive, and SizeCode is checked before Count. objInfo must not
        ''' be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSizeCounter) As Boolean

            With objInfo

                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False

            End With

            Return True


        End Function
    End Class
End Namespace
