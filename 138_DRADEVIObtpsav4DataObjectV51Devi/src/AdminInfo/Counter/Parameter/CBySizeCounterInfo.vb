' Describes one per-size counter entry with four text fields: an index, a paper size code, a paper
' type and a count. CBySizeCounterInfoList.GetByType finds entries by SizeCode and parses Count,
' so it succeeds only when SizeCode holds an EComSizeCode name and Count holds whole-number text.
' Copy copies the four strings, and Equals compares them in the same order.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' Twenty public text constants, CustomPaper1 through CustomPaper20, each equal to its own
        ''' name written in mixed case.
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

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' Every field starts as an empty string. Equals calls Equals on this object's fields, so
        ''' none of them may be set to Nothing.
        ''' </summary>
        Private myIndex As String = ""

        ''' <summary>
        ''' 用紙サイズコード
        ''' </summary>
        Public Property SizeCode() As String
            Get
                Return (mySizeCode)
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
        ''' <summary>
        ''' Read by CBySizeCounterInfoList.GetByType, which compares it ordinally with EComSizeCode
        ''' names such as "A4" or "In11x17".
        ''' </summary>
        Private mySizeCode As String = ""

        ''' <summary>
        ''' 用紙タイプ
        ''' </summary>
        Public Property PaperType() As String
            Get
                Return (myPaperType)
            End Get
            Set(ByVal value As String)
                myPaperType = value
            End Set
        End Property
        Private myPaperType As String = ""

        ''' <summary>
        ''' プリント数
        ''' </summary>
        Public Property Count() As String
            Get
                Return (myCount)
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text, so comparisons are textual: "0100" and "100" are not equal here, even
        ''' though GetByType would parse both as 100.
        ''' </summary>
        Private myCount As String = ""

        ''' <summary>
        ''' コピーオブジェクトを返す
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim _CBySizeCounterInfo As New CBySizeCounterInfo
            With _CBySizeCounterInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                ' All four members are strings, so plain assignment is enough to give the copy the
                ' same values.
                .Count = Me.Count
            End With
            Return (_CBySizeCounterInfo)
        End Function

        ''' <summary>
        ''' 等価判断
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' A Nothing argument throws when its first field is read; otherwise the first
            ' differing field ends the check.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return (False)
                End If
                If Me.SizeCode.Equals(.SizeCode) = False Then
                    Return (False)
                End If
                If Me.PaperType.Equals(.PaperType) = False Then
                    Return (False)
                End If
                If Me.Count.Equals(.Count) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class
End Namespace
