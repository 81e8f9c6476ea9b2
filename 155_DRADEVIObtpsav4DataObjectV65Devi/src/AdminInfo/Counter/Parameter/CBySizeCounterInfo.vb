' Holds one per-size counter record as four strings: Index, SizeCode, PaperType and Count. All
' four start as empty strings, so equals can call String.Equals on a fresh object.
' CBySizeCounterInfoList finds records by SizeCode and passes Count to Convert.ToInt64, so Count
' must be numeric text for that lookup. Copy makes a new record with the same four strings, and
' equals compares them ordinally, in order.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfo

#Region " Constant "
    ''' <summary>
    ''' Twenty constants whose values match their names in mixed case. Because they are Const, their
    ''' values are compiled into any code that reads them, so changing a value also means rebuilding
    ''' that code.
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

#Region " Member "
    ''' <summary>
    ''' Held as text; this class neither parses nor range-checks any of them.
    ''' </summary>
    Private myIndex As String
    Private mySizeCode As String
    Private myPaperType As String
    Private myCount As String
#End Region

#Region " Property "
    Public Property Index() As String
        Get
            Return myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal Value As String)
            mySizeCode = Value
        End Set
    End Property

    Public Property PaperType() As String
        Get
            Return myPaperType
        End Get
        Set(ByVal Value As String)
            myPaperType = Value
        End Set
    End Property

    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Empty strings instead of Nothing keep equals from throwing on a new record. A record that
    ''' XmlSerializer builds keeps them for any element the XML leaves out.
    ''' </summary>
    Public Sub New()
        myIndex = ""
        mySizeCode = ""
        myPaperType = ""
        myCount = ""
    End Sub
#End Region

#Region " Copy Method "
    Public Function Copy() As CBySizeCounterInfo
        Dim objCopy As New CBySizeCounterInfo
        With objCopy
            ' Unqualified names on the right read Me's properties; only the leading-dot names
            ' write to objCopy.
            .Index = Index
            .SizeCode = SizeCode
            .PaperType = PaperType
            .Count = Count
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' objInfo must not be Nothing, and neither may any of Me's four properties. Count compares as
    ''' text, so "010" and "10" are different.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
        With objInfo
            If Not Me.Index.Equals(.Index) Then Return False
            If Not Me.SizeCode.Equals(.SizeCode) Then Return False
            If Not Me.PaperType.Equals(.PaperType) Then Return False
            If Not Me.Count.Equals(.Count) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
