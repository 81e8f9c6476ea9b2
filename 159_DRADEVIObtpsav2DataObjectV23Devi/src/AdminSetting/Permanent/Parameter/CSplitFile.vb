' Holds three string settings, Binary, Page and MaxSize. The constructor sets them to empty text,
' Copy makes a new instance with the same text, and Equals compares the three fields in order. No
' field is parsed, so a limit such as MaxSize is neither converted nor range-checked here.
Option Explicit On 

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSplitFile                                                               *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSplitFile
#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Binary
        ''' </summary>
        Private myBinary As String
        ''' <summary>
        ''' Page
        ''' </summary>
        Private myPage As String
        ''' <summary>
        ''' MaxSize
        ''' </summary>
        Private myMaxSize As String
#End Region

#Region "プロパティ"
        ''' <summary>Binary</summary>
        Public Property Binary() As String
            Get
                Return myBinary
            End Get
            Set(ByVal Value As String)
                myBinary = Value
            End Set
        End Property
        ''' <summary>Page</summary>
        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal Value As String)
                myPage = Value
            End Set
        End Property
        ''' <summary>MaxSize</summary>
        Public Property MaxSize() As String
            Get
                Return myMaxSize
            End Get
            Set(ByVal Value As String)
                myMaxSize = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three fields start empty rather than Nothing, which Equals relies on when it
            ' calls String.Equals on a new instance.
            myBinary = ""
            myPage = ""
            myMaxSize = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>辞書分割スキャン機能設定クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSplitFile
            ' The new instance receives the same strings, so changing a property on the copy
            ' leaves Me unchanged.
            Dim objInfo As New CSplitFile

            With objInfo
                .Binary = Me.Binary
                .Page = Me.Page
                .MaxSize = Me.MaxSize
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">CSplitFileクラス</param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSplitFile) As Boolean
            ' objInfo must not be Nothing. Each comparison is ordinal, and the method returns at
            ' the first field that differs.
            With objInfo
                If Me.Binary.Equals(.Binary) = False Then
                    Return False
                End If

                If Me.Page.Equals(.Page) = False Then
                    Return False
                End If

                ' MaxSize is compared as text, so "1024" and "1,024" count as different.
                If Me.MaxSize.Equals(.MaxSize) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
