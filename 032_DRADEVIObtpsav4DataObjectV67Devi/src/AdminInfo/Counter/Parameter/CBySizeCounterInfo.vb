' Holds one per-size counter entry: an index, size code, paper type and count, all kept as text
' that XmlSerializer writes under the DataObjectV67.Device.AdminInfo.Counter.Parameter namespace.
' The class also carries twenty fixed strings, CustomPaper1 to CustomPaper20, as constants. These
' belong to the type rather than to any instance, so they take no part in Copy or Equals. The
' constructor starts every field as an empty string. Copy duplicates the four fields, and Equals
' compares them in order, returning at the first difference.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' 　クラス　: CBySizeCounterInfo
	''' </summary>
	''' <remarl>
	''' SizeCode Counter 情報保持クラスです。
	''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' Index is text, so "2" and "02" are different values to Equals.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' SizeCode is the field that CBySizeCounterInfoList.GetByType compares with the name of an
        ''' EComSizeCode member, such as "A4".
        ''' </summary>
        Private mySizeCode As String
        Private myPaperType As String
        ''' <summary>
        ''' Count is text too. CBySizeCounterInfoList.GetByType converts it with Convert.ToInt64, so
        ''' there it must hold a valid integer string, while Equals here compares the raw text, so
        ''' "0010" and "10" differ.
        ''' </summary>
        Private myCount As String
        ''' <summary>
        ''' メンバ変数　: Index 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return (Me.myIndex)
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: SizeCode 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return (Me.mySizeCode)
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: PaperType 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PaperType() As String
            Get
                Return (Me.myPaperType)
            End Get
            Set(ByVal Value As String)
                Me.myPaperType = Value
            End Set
        End Property
        ''' <summary>
        ''' メンバ変数　: Count 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return (Me.myCount)
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property


        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER1で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER2で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER3で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER4で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER5で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER6で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER7で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER8で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER9で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER10で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER11で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER12で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER13で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER14で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER15で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER16で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER17で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER18で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER19で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        ''' <summary>
        ''' COMMONコードのCUSTOMPAPER20で示す定数
        ''' </summary>
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings, not Nothing, keep Equals working on a new object, since
            ' Me.Index.Equals would throw on a Nothing field. A deserialized object keeps "" for
            ' any element missing from the XML.
            Me.myIndex = ""
            Me.mySizeCode = ""
            Me.myPaperType = ""
            Me.myCount = ""
        End Sub
        ''' <summary>
        ''' メソッド　: Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CBySizeCounterInfo
            ' Four string assignments make a complete copy, because strings cannot be changed in
            ' place and the constants are shared by the type.
            Dim theCopy As New CBySizeCounterInfo()

            With theCopy
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return (theCopy)
        End Function
        ''' <summary>
        ''' メソッド　: Equals
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>
        ''' 　すべてのメンバ項目について、自分が保持する内容と比較します。
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' objInfo must not be Nothing, and this object's fields must be set; a Nothing field
            ' on objInfo's side just returns False. The comparison is ordinal and case-sensitive,
            ' so a PaperType of "plain" differs from "Plain".
            With objInfo
                ' Fields are checked in declaration order, Index first, and the first mismatch
                ' returns False without reading the rest.
                If Not Me.Index.Equals(.Index) Then Return (False)
                If Not Me.SizeCode.Equals(.SizeCode) Then Return (False)
                If Not Me.PaperType.Equals(.PaperType) Then Return (False)
                If Not Me.Count.Equals(.Count) Then Return (False)
            End With
            Return (True)
        End Function
	End Class
End Namespace
