' Pairs one text setting with an ordered list of program page name entries. Copy builds a deep
' copy: the list's Copy copies each entry one by one. Equals checks the text first, then the list,
' which needs the same count and compares entries pairwise in order through each entry's Equals.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
'''  CProgramPageNameInf クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
Public Class CProgramPageNameInf

#Region "定数"

#End Region

#Region "メンバー変数"

    Private myProgramKeyPerPage As String
    Private myProgramPageNameList As CProgramPageNameList

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' プログラム1ページ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgramKeyPerPage() As String
        Get
            Return Me.myProgramKeyPerPage
        End Get
        Set(ByVal Value As String)
            Me.myProgramKeyPerPage = Value
        End Set
    End Property

    ''' <summary>
    ''' プログラムページ名情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProgramPageNameList() As CProgramPageNameList
        Get
            Return Me.myProgramPageNameList
        End Get
        Set(ByVal Value As CProgramPageNameList)
            Me.myProgramPageNameList = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        myProgramKeyPerPage = ""
        ' A list is created up front so Copy and Equals can call its methods on a new object.
        myProgramPageNameList = New CProgramPageNameList

    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CProgramPageNameInf
        Dim RetInfo As New CProgramPageNameInf

        With RetInfo
            .ProgramKeyPerPage = Me.ProgramKeyPerPage
            ' Copies each entry, so editing the copy's entries leaves this object's entries
            ' unchanged.
            .ProgramPageNameList = Me.ProgramPageNameList.Copy
        End With

        Return RetInfo

    End Function
    ''' <summary>
    ''' オブジェクトの値を比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CProgramPageNameInf) As Boolean
        With objInfo
            '単体プロパティの比較
            If Not Me.ProgramKeyPerPage.Equals(.ProgramKeyPerPage) Then Return False
            ' Order matters: equal entries held in a different sequence make this False.
            If Not Me.ProgramPageNameList.Equals(.ProgramPageNameList) Then Return False

        End With

        Return True

    End Function

#End Region

#Region "非表示"

#End Region
End Class
End Namespace
