' Holds three values, Binary, Page and MaxSize, each as a string that starts empty. There is no
' parsing or range check, so MaxSize is whatever text the caller stores. Copy duplicates the three
' strings into a new instance and Equals compares them.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[v3.5] 機能/External Connection 用のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSplitFile

#Region "Constant"

#End Region

#Region "Member"
        '+[v3.0]Binary 
        Private myBinary As String
        '+[v3.0]Page 
        Private myPage As String
        '+[v3.0]MaxSize
        Private myMaxSize As String

#End Region

#Region "Property"

        ''' <summary>
        ''' +[v3.0] Binaryを示す文字列を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Binary() As String
            Get
                Return (myBinary)
            End Get
            Set(ByVal Value As String)
                myBinary = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] Pageを示す文字列を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Page() As String
            Get
                Return (myPage)
            End Get
            Set(ByVal Value As String)
                myPage = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0] MaxSizeを示す文字列を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxSize() As String
            Get
                Return (myMaxSize)
            End Get
            Set(ByVal Value As String)
                myMaxSize = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' +[v3.0] CSplitFile オブジェクトを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' 各メンバを初期化する
            Me.myBinary = ""
            ' All three start as "" rather than Nothing, which lets Equals call String.Equals on a
            ' new instance. A member later set to Nothing makes Equals throw on this side.
            Me.myPage = ""
            Me.myMaxSize = ""

        End Sub


#End Region

#Region "Methods"

        ''' <summary>
        ''' +[v3.0] CSplitFile オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSplitFile

            ' Strings are immutable, so assignment alone keeps the copy unaffected by later
            ' changes here.
            Dim objInfo As New CSplitFile
            With objInfo
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
            End With
            Return objInfo

        End Function

        ''' <summary>
        '''  +[v3.0] 自己の値と引数で与えた特定メンバの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSplitFile オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSplitFile) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal, so "10" and "010" for MaxSize
            ' differ, and "" here differs from Nothing on the other side. The first mismatch
            ' returns False.
            With objInfo
                If Not Me.Binary.Equals(.Binary) Then Return False
                If Not Me.Page.Equals(.Page) Then Return False
                If Not Me.MaxSize.Equals(.MaxSize) Then Return False
            End With
            Return True

        End Function

#End Region

    End Class 'CSplitFile
End Namespace
