' Holds a free-text input control as three strings: the entered value, a list type name and a list
' button title. Copy duplicates the three strings into a new instance, and Equals requires all
' three to match ordinally.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
    ''' 任意の文字列を入力
    ''' 現状容量削減によりリストからは選択しない
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CStringControl
		''' <summary>設定値</summary>
        Private myValue As String
		''' <summary>リストタイプ（CStaticListHaveID）、</summary>
        Private myListType As String
		''' <summary>選択リストのタイトル</summary>
        Private myListButtonName As String

        ''' <summary>設定値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>リストタイプ（CStaticListHaveID）、</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                ' ListType and ListButtonName are plain text; the setters accept any value,
                ' including Nothing.
                myListType = Value
            End Set
        End Property

        ''' <summary>選択リストのタイトル</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal Value As String)
                myListButtonName = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on a fresh instance.
            myValue = ""
            myListType = ""
            myListButtonName = ""
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStringControl
            Dim result As New CStringControl
            With result
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStringControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Value, ListType and ListButtonName are compared in
                ' that order, case-sensitively, and the first mismatch returns False.
                If (Not Me.Value.Equals(.Value)) Then Return False
                If (Not Me.ListType.Equals(.ListType)) Then Return False
                If (Not Me.ListButtonName.Equals(.ListButtonName)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
