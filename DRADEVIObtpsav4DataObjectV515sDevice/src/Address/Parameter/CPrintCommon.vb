' Carries the common print settings under the XML type name PrintCommon: copies, paper source and
' duplex mode as strings, and output-tray and sort settings as nested objects. The constructor
' starts the strings empty and creates both nested objects, so Copy and Equals can dereference
' every field on a new instance. Copy shares the immutable strings and takes the nested objects
' from their own Copy. Equals checks fields in declaration order with case-sensitive string
' comparison and defers to the nested objects' Equals for the rest.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CPrintCommon クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="PrintCommon")> _
Public Class CPrintCommon

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Kept as text, so whatever the caller stores is written to XML unchanged; the constructor's
    ''' starting value is the empty string.
    ''' </summary>
    Private myCopies As String
    Private myPaperSource As String
    ''' <summary>
    ''' Created in the constructor; Copy and Equals call into it, so it must not be set to Nothing.
    ''' </summary>
    Private myOutputTrayInfo As COutputTrayInfo
    Private myDuplexMode As String
    Private mySort As CSort

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' SelectPrinterListの場合はOPを示す。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Copies() As String
        Get
            Return Me.myCopies
        End Get
        Set(ByVal Value As String)
            Me.myCopies = Value
        End Set
    End Property

    ''' <summary>
    ''' プロパティの説明
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PaperSource() As String
        Get
            Return Me.myPaperSource
        End Get
        Set(ByVal Value As String)
            Me.myPaperSource = Value
        End Set
    End Property

    ''' <summary>
    ''' OutputTrayInfo
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OutputTrayInfo() As COutputTrayInfo
        Get
            Return Me.myOutputTrayInfo
        End Get
        Set(ByVal Value As COutputTrayInfo)
            Me.myOutputTrayInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' プロパティの説明
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DuplexMode() As String
        Get
            Return Me.myDuplexMode
        End Get
        Set(ByVal Value As String)
            Me.myDuplexMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Sort
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Sort() As CSort
        Get
            Return Me.mySort
        End Get
        Set(ByVal Value As CSort)
            Me.mySort = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Empty strings rather than Nothing, so the String.Equals calls in Equals can run on a new
        ' instance.
        Me.myCopies = ""
        Me.myPaperSource = ""
        Me.myOutputTrayInfo = New COutputTrayInfo
        Me.myDuplexMode = ""
        Me.mySort = New CSort
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPrintCommon
        ' Strings are immutable and can be shared; only the two nested objects are given their own
        ' Copy.
        Dim retInfo As New CPrintCommon

        With retInfo
            .Copies = Me.Copies
            .PaperSource = Me.PaperSource
            .OutputTrayInfo = Me.OutputTrayInfo.Copy
            .DuplexMode = Me.DuplexMode
            .Sort = Me.Sort.Copy
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
        ' objInfo must not be Nothing; string comparisons are ordinal and case-sensitive, so
        ' "Tray1" and "tray1" differ, and the first mismatch returns False.
        With objInfo
            '単体プロパティの比較
            If Not Me.Copies.Equals(.Copies) Then Return False
            If Not Me.PaperSource.Equals(.PaperSource) Then Return False
            If Not Me.OutputTrayInfo.Equals(.OutputTrayInfo) Then Return False
            If Not Me.DuplexMode.Equals(.DuplexMode) Then Return False
            If Not Me.Sort.Equals(.Sort) Then Return False

        End With

        ' True only when every string matches exactly and both nested Equals calls return True.
        Return True

    End Function

#End Region

#Region "非表示"

#End Region

End Class
End Namespace
