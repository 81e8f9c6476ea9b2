' Holds common print settings: copy count, paper source and duplex mode as strings, plus nested
' output-tray and sort objects. The constructor sets the strings to empty and creates both nested
' objects. Copy duplicates the nested objects through their own Copy methods. Equals compares
' fields in order and stops at the first difference.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPrintCommon

        ''' <summary>
        ''' Copies
        ''' </summary>
        Private myCopies As String
        ''' <summary>
        ''' Text, empty by default. Nothing here parses it, so "2" and "02" are different values to
        ''' Equals.
        ''' </summary>
        Public Property Copies() As String
            Get
                Return myCopies
            End Get
            Set(ByVal Value As String)
                myCopies = Value
            End Set
        End Property

        ''' <summary>
        ''' PaperSource
        ''' </summary>
        Private myPaperSource As String
        Public Property PaperSource() As String
            Get
                Return myPaperSource
            End Get
            Set(ByVal Value As String)
                myPaperSource = Value
            End Set
        End Property

        ''' <summary>
        ''' OutputTrayInfo
        ''' </summary>
        Private myOutputTrayInfo As COutputTrayInfo
        Public Property OutputTrayInfo() As COutputTrayInfo
            Get
                Return myOutputTrayInfo
            End Get
            Set(ByVal Value As COutputTrayInfo)
                myOutputTrayInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' DuplexMode
        ''' </summary>
        Private myDuplexMode As String
        Public Property DuplexMode() As String
            Get
                Return myDuplexMode
            End Get
            Set(ByVal Value As String)
                myDuplexMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Sort
        ''' </summary>
        Private mySort As CSort
        Public Property Sort() As CSort
            Get
                Return mySort
            End Get
            Set(ByVal Value As CSort)
                mySort = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on them. The nested
            ' objects are created so Copy and Equals can reach into them.
            myCopies = ""
            myPaperSource = ""
            myOutputTrayInfo = New COutputTrayInfo
            myDuplexMode = ""
            mySort = New CSort
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPrintCommon
            Dim obj As New CPrintCommon
            With obj
                .Copies = Copies
                .PaperSource = PaperSource
                ' COutputTrayInfo.Copy builds a new instance, so the copy and the original do not
                ' share tray settings. Sort likewise goes through CSort.Copy.
                .OutputTrayInfo = OutputTrayInfo.Copy
                .DuplexMode = DuplexMode
                .Sort = Sort.Copy
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
            With objInfo
                ' Strings compare case-sensitively, and the nested objects use their own Equals
                ' overloads. A Nothing argument or field raises NullReferenceException.
                If Not Copies.Equals(.Copies) Then
                    Return False
                End If
                If Not PaperSource.Equals(.PaperSource) Then
                    Return False
                End If
                If Not OutputTrayInfo.Equals(.OutputTrayInfo) Then
                    Return False
                End If
                If Not DuplexMode.Equals(.DuplexMode) Then
                    Return False
                End If
                If Not Sort.Equals(.Sort) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
