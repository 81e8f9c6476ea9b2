' Holds a single searchable-PDF language code as a string, whose default is the empty string. The
' public constants list the language codes callers can assign and compare against, but the
' Language setter accepts any string without checking it against them. Copy and Equals are
' per-item operations that CSearchablePdfLanguageCollection calls on each element when it copies
' or compares a whole list.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Searchable Pdf Language Setting of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSearchablePdfLanguage

        Private myLanguage As String

        ''' <summary>
        ''' The codes use two letters, plus a region suffix after an underscore for the two Chinese
        ''' variants. Matching in Equals is exact and case-sensitive, so callers should assign these
        ''' constants rather than hand-typed text.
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
            ' Starting from "" rather than Nothing lets Equals and Copy run on a fresh,
            ' never-assigned instance. Two fresh instances compare equal.
            Me.myLanguage = ""
        End Sub

        ' <summary>
        ' Copy this instance of CSearchablePdfLanguage to the new instance of CSearchablePdfLanguage.
        ' </summary>
        ' <returns>the new instance of CSearchablePdfLanguage.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSearchablePdfLanguage
            Dim objNew As New CSearchablePdfLanguage
            With objNew
                ' Assigning the immutable string reference is enough to make the copy independent
                ' of the source.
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
                ' String.Equals is ordinal, so "ja" does not match Language_Ja. If objInfo or
                ' Me.Language is Nothing, this line throws a NullReferenceException instead of
                ' returning False.
                If Not Me.Language.Equals(.Language) Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace
