Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Searchable Pdf Language Setting of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("SearchablePdfLanguage")> _
    Public Class CSearchablePdfLanguage

        ''' <summary>
        ''' Holds one of the Language_* codes below. The default "" matches none of them.
        ''' </summary>
        Private myLanguage As String

        ''' <summary>
        ''' Codes are stored and compared as exact text. Chinese variants use an underscore
        ''' ("Zh_Cn", "Zh_Tw") and every code starts with a capital letter. "ja" or "zh-CN" would
        ''' therefore match no constant.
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
        ' <summary>
        ' Language in CSearchablePdfLanguage Setting.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' The language stays empty until one is assigned. Equals relies on it never being
            ' Nothing.
            Me.myLanguage = ""
        End Sub

        ' <summary>
        ' Copy this instance of CSearchablePdfLanguage to the new instance of CSearchablePdfLanguage.
        ' </summary>
        ' <returns>the new instance of CSearchablePdfLanguage.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSearchablePdfLanguage
            ' Copies a single immutable string, so the copy is independent.
            Dim objNew As New CSearchablePdfLanguage
            With objNew
                .Language = Me.Language
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSearchablePdfLanguage
        '         with CSearchablePdfLanguage instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSearchablePdfLanguage instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSearchablePdfLanguage) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. objInfo must not be Nothing.
                If Not Me.Language.Equals(.Language) Then Return False

            End With

            Return True
        End Function

    End Class

    '-----------------------------------------------------------------------
    ' NAME  : CSearchablePdfLanguageCollection Class
    ' FUNC  : SearchablePdfLanguageList of PermanentDataSet
    '-----------------------------------------------------------------------
    <XmlType("SearchablePdfLanguageList")> _
    Public Class CSearchablePdfLanguageCollection
        Inherits CollectionBase

        ' <summary>
        ' Index property
        ' </summary>
        ' <param name="index">index value</param>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSearchablePdfLanguage
            Get
                ' index must be between 0 and Count - 1. Adding or inserting Nothing throws
                ' ArgumentNullException. Contains, IndexOf and Remove match entries by reference,
                ' not by language code, because the element Equals does not override
                ' Object.Equals.
                Return CType(MyBase.List(index), CSearchablePdfLanguage)
            End Get
            Set(ByVal value As CSearchablePdfLanguage)
                MyBase.List(index) = value
            End Set
        End Property

        ' <summary>
        ' Add the object to the collection
        ' </summary>
        ' <param name="value">object to add</param>
        ' <returns>index value</returns>
        ' <remarks></remarks>
        Public Function Add(ByVal value As CSearchablePdfLanguage) As Integer
            'Add the object to the collection
            Return MyBase.List.Add(value)
        End Function

        ' <summary>
        ' Return the index of the object in the collection
        ' </summary>
        ' <param name="value">object to search</param>
        ' <returns>index value</returns>
        ' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSearchablePdfLanguage) As Integer
            'Return the index of the object in the collection
            Return MyBase.List.IndexOf(value)
        End Function

        ' <summary>
        ' Insert the object to the specified position
        ' </summary>
        ' <param name="index">index value</param>
        ' <param name="value">object to insert</param>
        ' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSearchablePdfLanguage)
            'Insert the object to the specified position
            MyBase.List.Insert(index, value)
        End Sub

        ' <summary>
        ' Remove the specified object from the collection
        ' </summary>
        ' <param name="value">object to remove</param>
        ' <remarks></remarks>
        Public Sub Remove(ByVal value As CSearchablePdfLanguage)
            'Remove the specified object
            MyBase.List.Remove(value)
        End Sub

        ' <summary>
        ' Check whether or not object exists in collection
        ' </summary>
        ' <param name="value">object to search</param>
        ' <returns>True:exists False:doesn't exist</returns>
        ' <remarks></remarks>
        Public Function Contains(ByVal value As CSearchablePdfLanguage) As Boolean
            'Check whether or not object exists in collection
            Return MyBase.List.Contains(value)
        End Function

        ' <summary>
        ' Copy this collection
        ' </summary>
        ' <returns>collection copied</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSearchablePdfLanguageCollection
            ' Each language entry is copied, not shared.
            Dim objNew As New CSearchablePdfLanguageCollection

            For i As Integer = 0 To Count - 1
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  :Comparing this instance of the CSearchablePdfLanguageCollection 
        '        with CSearchablePdfLanguageCollection instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSearchablePdfLanguageCollection instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSearchablePdfLanguageCollection) As Boolean
            ' A Nothing argument returns False rather than throwing.
            If objInfo Is Nothing Then Return False

            ' Lists of different lengths differ. With equal lengths, entries are compared position
            ' by position, so order counts: a list of "En" then "Ja" differs from "Ja" then "En".
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To (Me.Count - 1)

                ' Compares the language codes of the entries at the same index.
                If objInfo(i).Equals(Me(i)) = False Then Return False

            Next

            Return True
        End Function

    End Class

End Namespace
