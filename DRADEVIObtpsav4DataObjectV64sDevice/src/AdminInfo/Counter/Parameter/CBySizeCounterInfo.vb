' Describes one per-size counter record as four strings (Index, SizeCode, PaperType and Count),
' each starting empty, and defines twenty string constants, CustomPaper1 through CustomPaper20.
' Copy and Equals read the private fields directly instead of going through the properties. Equals
' compares every field ordinally. CBySizeCounterInfoList relies on it for list equality and on
' SizeCode and Count for its lookup by size.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter.Parameter")> Public Class CBySizeCounterInfo
		'Mopria対応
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
        Private myIndex As String = ""
        Public Property Index() As String
            Set(value As String)
                myIndex = value
            End Set
            Get
                Return myIndex
            End Get
        End Property

        Private mySizeCode As String = ""
        Public Property SizeCode() As String
            Set(value As String)
                mySizeCode = value
            End Set
            Get
                Return mySizeCode
            End Get
        End Property
        Private myPaperType As String = ""
        Public Property PaperType() As String
            Set(value As String)
                myPaperType = value
            End Set
            Get
                Return myPaperType
            End Get
        End Property
        ''' <summary>
        ''' Count is kept as text. CBySizeCounterInfoList.GetByType converts it with
        ''' Convert.ToInt64, so at that point it must hold a whole number within Int64 range.
        ''' </summary>
        Private myCount As String = ""
        Public Property Count() As String
            Set(value As String)
                myCount = value
            End Set
            Get
                Return myCount
            End Get
        End Property
		Public Function Copy() As CBySizeCounterInfo
			Dim obj As New CBySizeCounterInfo
			With obj
				.myIndex = myIndex
				.mySizeCode = mySizeCode
				.myPaperType = myPaperType
				.myCount = myCount
			End With
			Return obj
		End Function

        ''' <summary>
        ''' The parameter is typed, so this sits beside Object.Equals and does not override it.
        ''' Collection searches that call Object.Equals still compare by reference.
        ''' </summary>
        Public Function Equals(objInfo As CBySizeCounterInfo) As Boolean
            Dim _This As CBySizeCounterInfo = objInfo
            With _This
                ' Fields are compared in order, and the first difference ends the check. Two
                ' records with the same SizeCode but a different Count are not equal.
                If Not myIndex.Equals(.myIndex) Then Return False
                If Not mySizeCode.Equals(.mySizeCode) Then Return False
                If Not myPaperType.Equals(.myPaperType) Then Return False
                If Not myCount.Equals(.myCount) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
