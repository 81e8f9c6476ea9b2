' Holds one by-size counter entry as four strings: an index, a size code, a paper type and a
' count, plus name constants for twenty custom papers. Copy duplicates all four fields, and Equals
' compares them ordinally in order, returning False at the first difference.
' CBySizeCounterInfoList matches SizeCode against its enum names and parses Count, so those two
' fields carry the values it relies on.
Imports System.Xml.Serialization
Namespace Counter.Parameter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

        ''' <summary>
        ''' Index is a stored string and is compared as text. It is independent of the entry's
        ''' position in any list.
        ''' </summary>
        Private myIndex As String = ""
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property


        ''' <summary>
        ''' CBySizeCounterInfoList.GetByType matches this field against enum names such as "A4",
        ''' case-sensitively.
        ''' </summary>
        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
        Private myPaperType As String = ""
        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property
        ''' <summary>
        ''' Count is text. The list's GetByType parses it with Convert.ToInt64, so it must hold
        ''' digits for that lookup to succeed.
        ''' </summary>
        Private myCount As String = ""
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

        ''' <summary>
        ''' The twenty name strings run from "CustomPaper1" to "CustomPaper20". Nothing in this
        ''' class assigns them to a field or checks a field against them.
        ''' </summary>
        Public Const CUSTOMPAPER1 = "CustomPaper1"
        Public Const CUSTOMPAPER2 = "CustomPaper2"
        Public Const CUSTOMPAPER3 = "CustomPaper3"
        Public Const CUSTOMPAPER4 = "CustomPaper4"
        Public Const CUSTOMPAPER5 = "CustomPaper5"
        Public Const CUSTOMPAPER6 = "CustomPaper6"
        Public Const CUSTOMPAPER7 = "CustomPaper7"
        Public Const CUSTOMPAPER8 = "CustomPaper8"
        Public Const CUSTOMPAPER9 = "CustomPaper9"
        Public Const CUSTOMPAPER10 = "CustomPaper10"
        Public Const CUSTOMPAPER11 = "CustomPaper11"
        Public Const CUSTOMPAPER12 = "CustomPaper12"
        Public Const CUSTOMPAPER13 = "CustomPaper13"
        Public Const CUSTOMPAPER14 = "CustomPaper14"
        Public Const CUSTOMPAPER15 = "CustomPaper15"
        Public Const CUSTOMPAPER16 = "CustomPaper16"
        Public Const CUSTOMPAPER17 = "CustomPaper17"
        Public Const CUSTOMPAPER18 = "CustomPaper18"
        Public Const CUSTOMPAPER19 = "CustomPaper19"
        Public Const CUSTOMPAPER20 = "CustomPaper20"

        ''' <summary>
        ''' All four members are immutable strings, so copying the references gives a fully
        ''' independent instance.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim wObj As New CBySizeCounterInfo
            With wObj
                .Index = Index
                .SizeCode = SizeCode
                .PaperType = PaperType
                .Count = Count
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Compares Index, SizeCode, PaperType and Count in that order, ordinally and
        ''' case-sensitively. objInfo and every field must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                If Not PaperType.Equals(.PaperType) Then
                    Return False
                End If
                If Not Count.Equals(.Count) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

End Namespace
