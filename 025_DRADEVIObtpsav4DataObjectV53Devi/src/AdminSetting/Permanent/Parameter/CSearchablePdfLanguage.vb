' Defines a list of recognition languages for searchable PDFs and the language entry it holds. The
' list builds typed wrappers over CollectionBase and is serialized under
' SearchablePdfLanguageList. Each entry carries one language code string and is serialized under
' SearchablePdfLanguage. Copy on the list builds a new list of element copies. Equals on the list
' compares the counts first and then the elements position by position through the element's
' Equals. A new entry starts with an empty code, and constants list the codes that callers can
' assign.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' SearchablePdfLanguageListのデータオブジェクト
	''' </summary>
    <XmlType(Typename:="SearchablePdfLanguageList")> _
    Public Class CSearchablePdfLanguageCollection
        Inherits CollectionBase

#Region "インデクサ"
        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">コレクションのインデックス</param>
        ''' <value>CSearchablePdfLanguage</value>
        ''' <returns>CSearchablePdfLanguage</returns>
        ''' <remarks>指定したインデックスのCSearchablePdfLanguageを返す</remarks>
        Default Public Property Item(ByVal index As Integer) As CSearchablePdfLanguage
            Get
                ' The cast succeeds for anything put in through the typed Add, Insert and Item
                ' setter.
                Return CType(List.Item(index), CSearchablePdfLanguage)
            End Get
            Set(ByVal value As CSearchablePdfLanguage)
                List.Item(index) = value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' CSearchablePdfLanguageのオブジェクトをコレクションに追加します。
        ''' </summary>
        ''' <param name="value">追加するCSearchablePdfLanguageのオブジェクト</param>
        ''' <returns>追加した場所のインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSearchablePdfLanguage) As Integer
            ' Returns the zero-based position of the new element; for example, the first Add on an
            ' empty list returns 0.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したCSearchablePdfLanguageが含まれる位置のインデックスを取得します。
        ''' </summary>
        ''' <param name="value">CSearchablePdfLanguage</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSearchablePdfLanguage) As Integer
            ' Matching uses Object.Equals, which the typed Equals overload below does not
            ' override. IndexOf therefore finds only the same instance, and a separate entry with
            ' an equal code gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したCSearchablePdfLanguageを指定したインデックスへ格納します。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">CSearchablePdfLanguage</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSearchablePdfLanguage)
            ' index may run from 0 to Count. Count appends at the end, and anything outside that
            ' range throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSearchablePdfLanguage)
            ' Removes the entry that is the same instance; CollectionBase throws ArgumentException
            ' when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSearchablePdfLanguage) As Boolean
            ' Like IndexOf, this tests instance identity, so Contains on a copied entry returns
            ' False.
            Return List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' Each element goes through its own Copy, so the new list holds new element objects in the
        ''' same order; every element must be non-Nothing.
        ''' </summary>
        Public Function Copy() As CSearchablePdfLanguageCollection
            Dim retInfo As New CSearchablePdfLanguageCollection
            For i As Integer = 0 To Me.Count - 1
                retInfo.Add(Me(i).Copy)
            Next
            Return retInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSearchablePdfLanguageCollection) As Boolean
            ' Nothing gives False here instead of an exception. A count mismatch, such as 2
            ' languages against 3, returns False before any element is compared.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Compared position by position: [Ja, En] against [En, Ja] is False even though
                ' both lists hold the same codes.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' SearchablePdfLanguageのデータオブジェクト
    ''' </summary>
    <XmlType(Typename:="SearchablePdfLanguage")> _
    Public Class CSearchablePdfLanguage
#Region "定数定義"
        ''' <summary>
        ''' Codes that callers can assign to Language; the setter does not check values against
        ''' these constants.
        ''' </summary>
        Public Const Language_Ja As String = "Ja"
        Public Const Language_En As String = "En"
        Public Const Language_Fr As String = "Fr"
        Public Const Language_It As String = "It"
        Public Const Language_De As String = "De"
        Public Const Language_Es As String = "Es"
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Zh_Tw As String = "Zh_Tw"
        Public Const Language_Ko As String = "Ko"
        Public Const Language_Nl As String = "Nl"
        Public Const Language_Da As String = "Da"
        Public Const Language_No As String = "No"
        Public Const Language_Sv As String = "Sv"
        Public Const Language_Fi As String = "Fi"
        Public Const Language_Pt As String = "Pt"
        Public Const Language_Tr As String = "Tr"
        Public Const Language_El As String = "El"
        Public Const Language_Cs As String = "Cs"
        Public Const Language_Pl As String = "Pl"
        Public Const Language_Hu As String = "Hu"
        Public Const Language_Sk As String = "Sk"
        Public Const Language_Ru As String = "Ru"
        Public Const Language_Ca As String = "Ca"
        Public Const Language_Lt As String = "Lt"
        Public Const Language_Et As String = "Et"
        Public Const Language_Lv As String = "Lv"
        Public Const Language_Sl As String = "Sl"
        Public Const Language_Ro As String = "Ro"
        Public Const Language_Uk As String = "Uk"
        Public Const Language_Bg As String = "Bg"
        Public Const Language_Hr As String = "Hr"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 認識可能言語
        ''' </summary>
        Private myLanguage As String
        ''' <summary>
        ''' XmlSerializer writes this string as the entry's only value.
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts as an empty string rather than Nothing, so Equals can call Language.Equals on
            ' a freshly built entry.
            Me.myLanguage = ""
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSearchablePdfLanguage
            Dim retInfo As New CSearchablePdfLanguage
            With retInfo
                ' Strings are immutable, so assigning the code gives the copy an independent
                ' value.
                .Language = Me.Language
            End With
            Return retInfo
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等価の場合True。非等価の場合False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSearchablePdfLanguage) As Boolean
            With objInfo
                ' The comparison is ordinal, so "Ja" matches only "Ja" and not "ja"; objInfo must
                ' not be Nothing.
                If Not Me.Language.Equals(.Language) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
