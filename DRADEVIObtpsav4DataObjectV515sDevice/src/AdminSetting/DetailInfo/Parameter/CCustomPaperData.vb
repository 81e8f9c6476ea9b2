' Stores a user-defined paper setting as two strings, its name and its media type, in an
' XML-serializable object. New starts both at empty text. Copy builds a fresh instance and assigns
' both values through the properties, and Equals checks them in the same order, stopping at the
' first mismatch. A property added later has to be added to the constructor, Copy and Equals
' together, or copies would lose it and comparisons would ignore it.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' 用紙ユーザー設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CCustomPaperData

#Region "プロパティ"

        Private myName As String
        ''' <summary>
        ''' 名称（UTF-8)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Private myMediaType As String
        ''' <summary>
        ''' 用紙種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal value As String)
                Me.myMediaType = value
            End Set
        End Property


#End Region


#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myName = ""
            Me.myMediaType = ""
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaperData

            ' A new instance starts from the constructor's empty strings, so any value not
            ' assigned below would stay empty in the copy.
            Dim cloneInstance As New CCustomPaperData

            With cloneInstance

                .Name = Me.Name
                .MediaType = Me.MediaType

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' 用紙ユーザー設定情報と比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCustomPaperData) As Boolean
            ' Name is compared before MediaType with ordinal, case-sensitive String.Equals, so "A4
            ' Plain" against "a4 plain" gives False. A Nothing argument or a Nothing property
            ' raises NullReferenceException.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.MediaType.Equals(.MediaType) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
