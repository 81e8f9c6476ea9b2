' Describes a single-choice control as one chosen value, a list type name and the selection list
' on offer. Copy copies the two strings and passes SelectionList through its own Copy. Equals
' compares the value, the list type and the selection list in that order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
	''' <summary>
    ''' 複数の選択肢から選択(複数選択の禁止）
	''' </summary>
    <XmlType([Namespace]:="DataObjectV611.Device.UserAuth.Parameter")> _
	Public Class CStaticSelectionControl
		''' <summary>設定値</summary>
        Private myValue As String
		''' <summary>選択肢のタイプ</summary>
        Private myListType As String
		''' <summary>選択リストのタイトル</summary>
        Private mySelectionList As CSelectionList

        ''' <summary>設定値</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                ' Value holds one selection as text; nothing in this class checks that it is one
                ' of the SelectionList choices.
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>選択肢のタイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal Value As String)
                myListType = Value
            End Set
        End Property

        ''' <summary>選択リストのタイトル</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal Value As CSelectionList)
                mySelectionList = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings and a new CSelectionList give Copy and Equals non-Nothing members on a
            ' fresh instance.
            myValue = ""
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticSelectionControl
            Dim result As New CStaticSelectionControl
            With result
                .Value = Me.Value
                .ListType = Me.ListType
                ' Only the selection list goes through its own Copy; the two strings are assigned
                ' directly.
                .SelectionList = Me.SelectionList.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and the string comparisons are ordinal and
                ' case-sensitive.
                If (Not Me.Value.Equals(.Value)) Then Return False
                If (Not Me.ListType.Equals(.ListType)) Then Return False
                If (Not Me.SelectionList.Equals(.SelectionList)) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
