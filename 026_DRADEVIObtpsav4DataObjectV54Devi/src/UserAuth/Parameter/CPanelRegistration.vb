' Models selectable entries, each an ID paired with a name, through two XML-serializable types:
' CSelectionData for one entry and CSelectionList, a typed CollectionBase wrapper that keeps
' entries in order. The list's Copy and Equals walk its items by index and delegate to the entry's
' own Copy and Equals. A list copy is therefore deep, and a list comparison is element-wise and
' order-sensitive. The selection control classes in this namespace hold a CSelectionList and call
' both methods.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' セレクションデータ
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CSelectionData

        Private myID As String                  ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/StaticSelectionControl/SelectionData/@ID
        Private myName As String                ''/PanelRegistration/MiddleServerAuthentication/MiddleServerControl/StaticSelectionControl/SelectionData

        ''' <summary>
        ''' IDプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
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
        ''' コントラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing let Equals call .Equals on ID and Name of a new
            ' instance.
            myID = ""
            myName = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSelectionData
            Dim local As New CSelectionData

            With local
                .ID = Me.ID
                .Name = Me.Name
            End With

            Return local
        End Function

        ''' <summary>
        ''' 同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean
            ' objInfo must not be Nothing, and this instance's ID and Name must not be Nothing, or
            ' the call throws instead of returning False.
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False

                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' SelectionList
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
        Inherits System.Collections.CollectionBase

        ''Tips:Generators : System.Xml.Serialization.XmlElementAttribute ベースクラスから取得すること
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' XmlSerializer reads and writes the entries as a collection through this integer indexer
        ''' together with Add.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return List(index)
            End Get
            Set(ByVal value As CSelectionData)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based index of the new entry. Add, Insert and the indexer setter all go
        ''' through the List wrapper, whose validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CSelectionData) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which CSelectionData does not override. IndexOf, Contains
        ''' and Remove therefore find an entry only by reference, and a copy with the same ID and
        ''' Name gives -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSelectionData)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSelectionList
            Dim local As New CSelectionList

            For cnt As Integer = 0 To Me.Count - 1
                ' Each entry is duplicated with CSelectionData.Copy, so editing the result leaves
                ' this list's entries unchanged.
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
        Public Overloads Function Equals(ByVal objInfo As CSelectionList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Different counts end the check early, e.g. 2 entries against 3 returns False. Two
            ' empty lists skip the loop and return True.
            If Not objInfo.Count = Me.Count Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' Entries are compared position by position, so [A, B] against [B, A] returns
                ' False at index 0 even though the same entries are present.
                If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then Return False
            Next

            Return True

        End Function

    End Class


End Namespace
