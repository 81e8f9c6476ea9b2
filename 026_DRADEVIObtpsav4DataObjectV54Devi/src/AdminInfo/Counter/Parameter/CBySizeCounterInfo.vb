' Records one by-size counter entry as four strings: an index, a size code, a paper type and a
' count. Twenty constants give the custom paper names CustomPaper1 through CustomPaper20 as string
' values, and no property refers to them. Copy returns a new instance with the same four strings.
' Equals compares index, size code, paper type and count in that order and returns False at the
' first mismatch. Every field starts as an empty string, so two default instances are equal.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Column BySizeCounterInfo
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

#Region "Definition"

        ''' <summary>
        ''' Each constant's value is its own name in mixed case; for example, CUSTOMPAPER7 holds
        ''' "CustomPaper7". Because comparison is case-sensitive, a stored "custompaper7" would not
        ''' equal a stored "CustomPaper7".
        ''' </summary>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"

#End Region

#Region "Field"

        ''' <summary>
        ''' Index and Count are strings, not numbers: "1" and "01" are different Index values, and
        ''' no numeric range is checked.
        ''' </summary>
        Private myIndex As String
        Private mySizeCode As String
        Private myPaperType As String
        Private myCount As String
#End Region

#Region "Properties"

        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property


        Public Property SizeCode() As String
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
            Get
                Return mySizeCode
            End Get
        End Property


        Public Property PaperType() As String
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
            Get
                Return myPaperType
            End Get
        End Property


        ''' <summary>
        ''' Because Count is text, any arithmetic on it needs the caller to parse it first; an empty
        ''' string is the unset value.
        ''' </summary>
        Public Property Count() As String
            Set(ByVal Value As String)
                myCount = Value
            End Set
            Get
                Return myCount
            End Get
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' XmlSerializer runs this constructor first, so any element absent from the XML stays ""
        ''' and still gives Equals a non-Nothing value.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            mySizeCode = ""
            myPaperType = ""
            myCount = ""
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo

            ' Assigning the strings is enough for an independent copy, since strings cannot be
            ' changed in place.
            Dim objInfo As New CBySizeCounterInfo
            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count

            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

            ' Cheaper identifying fields come first, so entries with different Index values are
            ' rejected before the remaining fields are checked.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If

                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If

                If Not Me.PaperType.Equals(.PaperType) Then
                    Return False
                End If

                ' Count is compared as text, so entries of "100" and "0100" are unequal even
                ' though their numbers are the same.
                If Not Me.Count.Equals(.Count) Then
                    Return False
                End If


            End With

            Return True
        End Function

#End Region


    End Class

End Namespace
