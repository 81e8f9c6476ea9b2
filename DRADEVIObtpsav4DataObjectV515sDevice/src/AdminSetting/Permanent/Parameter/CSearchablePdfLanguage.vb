Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' XmlSerializer writes this type as "SearchablePdfLanguage", and stored XML depends on that name.
''' </summary>
<XmlType(TypeName:="SearchablePdfLanguage")> _
Public Class CSearchablePdfLanguage

    ''' <summary>
    ''' Starts empty, which matches none of the codes below. Language accepts any text, and nothing
    ''' checks it against this list.
    ''' </summary>
    Private myLanguage As String = ""

#Region "Member Variable"

    'Languageノードの値とデフォルトの搭載言語
    Public Const Language_Ja As String = "Ja" '"'日本語
    Public Const Language_En As String = "En" ' "英語
    Public Const Language_Fr As String = "Fr" ' "Frフランス語
    Public Const Language_It As String = "It" ' "Itイタリア語
    Public Const Language_De As String = "De" ' "Deドイツ語
    Public Const Language_Es As String = "Es" ' "Esスペイン語
    ''' <summary>
    ''' The two Zh codes use an underscore. Because Equals compares exactly, a hyphenated or
    ''' lower-case form does not match them.
    ''' </summary>
    Public Const Language_Zh_Cn As String = "Zh_Cn" 'Zh_Cnその他の言語
    Public Const Language_Zh_Tw As String = "Zh_Tw" 'Zh_Twその他の言語
    Public Const Language_Ko As String = "Ko" ' "Ko韓国語
    Public Const Language_Nl As String = "Nl" ' "Nlオランダ語
    Public Const Language_Da As String = "Da" ' "Daデンマーク語
    Public Const Language_No As String = "No" ' "Noノルウェー語
    Public Const Language_Sv As String = "Sv" ' "Svスウェーデン語
    Public Const Language_Fi As String = "Fi" ' "Fiフィンランド語
    Public Const Language_Pt As String = "Pt" ' "Ptポルトガル語
    Public Const Language_Tr As String = "Tr" ' "Trトルコ語
    Public Const Language_El As String = "El" ' "Elギリシャ語
    Public Const Language_Cs As String = "Cs" ' "Csチェコ語
    Public Const Language_Pl As String = "Pl" ' "Plポーランド語
    Public Const Language_Hu As String = "Hu" ' "Huハンガリー語
    Public Const Language_Sk As String = "Sk" ' "Skスロバキア語
    Public Const Language_Ru As String = "Ru" ' "Ruロシア語
    Public Const Language_Ca As String = "Ca" ' "Caカタルーニャ語
    Public Const Language_Lt As String = "Lt" ' "Ltリトアニア語
    Public Const Language_Et As String = "Et" ' "Etエストニア語
    Public Const Language_Lv As String = "Lv" ' "Lvラトビア語
    Public Const Language_Sl As String = "Sl" ' "Slスロベニア語
    Public Const Language_Ro As String = "Ro" ' "Roルーマニア語
    Public Const Language_Uk As String = "Uk" ' "Ukウクライナ語
    Public Const Language_Bg As String = "Bg" ' "Bgブルガリア語
    Public Const Language_Hr As String = "Hr" ' "Hrクロアチア語

#End Region

#Region "Property Set/Get"
    ''' <summary>Language Code</summary>
    ''' <value>String型の設定値</value>
    ''' <returns>String型の設定値</returns>
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 自身のコピーを作成する
    ''' </summary>
    ''' 
    ''' <returns>コピーされたインスタンス</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CSearchablePdfLanguage
        Dim rtn As New CSearchablePdfLanguage

        With rtn
            .Language = Language
        End With

        Return rtn
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' プロパティの値を評価し、一致している場合trueが返る
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' 
    ''' <returns>"objInfo"と一致するか</returns>
    ''' -----------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CSearchablePdfLanguage) As Boolean
        With objInfo
            ' Ordinal and case-sensitive, so "ja" does not match "Ja". objInfo must not be
            ' Nothing. This only overloads Equals, so Equals(Object) still compares references.
            If Not Language.Equals(.Language) Then Return False
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
