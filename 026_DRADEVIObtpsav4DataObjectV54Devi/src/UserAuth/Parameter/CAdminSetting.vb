' Defines two XML-serializable data objects: a link button holding three strings (Id, Name,
' Entry), and a typed list of such buttons built on CollectionBase. Both offer Copy, which builds
' a new independent instance; the list's Copy copies each element through the button's own Copy.
' Both also offer an Equals overload that compares by value, and the list compares its elements
' pairwise in order.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' LinkButton
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CLinkButton
        Private myId As String
        Private myName As String
        Private myEntry As String


        ''' <summary>
        ''' Idプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property

        ''' <summary>
        ''' Nameプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Entryプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property


        ''' <summary>
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every field starts as an empty string rather than Nothing, because Equals calls
            ' .Equals on this instance's own values and needs a string to call on.
            myId = ""
            myName = ""
            myEntry = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLinkButton
            ' The new instance gets its values through the public setters. Strings are immutable,
            ' so later changes to either button never show in the other.
            Dim local As New CLinkButton

            With local
                .Id = Me.Id
                .Name = Me.Name
                .Entry = Me.Entry
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLinkButton) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so an Id of "a" against "A" returns
                ' False. The first mismatching field ends the check.
                If Not Me.Id.Equals(.Id) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' LinkButtonList
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList
        Inherits System.Collections.CollectionBase

        ''Tips:Generators : System.Xml.Serialization.XmlElementAttribute ベースクラスから取得すること
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Reads and writes go through CollectionBase's inner List, so an index outside 0 to
        ''' Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CLinkButton
            Get
                Return List(index)
            End Get
            Set(ByVal value As CLinkButton)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CLinkButton) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through Object.Equals, which the CLinkButton Equals
        ''' overload does not override. They therefore find an element only by the same reference,
        ''' and a copied button with equal fields is not matched.
        ''' </summary>
        Public Function IndexOf(ByVal value As CLinkButton) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CLinkButton)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CLinkButton) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLinkButtonList
            Dim local As New CLinkButtonList

            For cnt As Integer = 0 To Me.Count - 1
                ' Each element is copied rather than shared, so a list of 3 buttons yields 3 new
                ' buttons in the same order.
                local.Add(Me.Item(cnt).Copy())
            Next

            Return local

        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLinkButtonList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Comparing counts first keeps the loop's index valid for both lists. Two empty lists
            ' pass this check and are equal.
            If Not objInfo.Count = Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' Order matters: [A, B] against [B, A] returns False at index 0 even though both
                ' lists hold the same buttons.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then Return False
            Next

            Return True

        End Function

    End Class

End Namespace
