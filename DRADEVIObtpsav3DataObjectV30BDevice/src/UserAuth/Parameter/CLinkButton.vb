' Holds an ID, a name and an entered value for one link button as XML-serializable strings. Copy
' produces an independent duplicate and Equals compares all three values.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' リンクボタンクラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CLinkButton
    #Region "variable"
        ''' <summary>ID</summary>
        Private myId As String 'Never Null
        ''' <summary>名前</summary>
        Private myName As String 'Nullable
        ''' <summary>入力値</summary>
        Private myEntry As String 'Nullable
    #End Region

    #Region "public property"
        ''' <summary>ID</summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal Value As String)
                myId = Value
            End Set
        End Property
        ''' <summary>名前</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>入力値</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property
    #End Region

    #Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three fields start as empty strings rather than Nothing, which Equals relies on
            ' because it calls Equals on this instance's values.
            myId = ""
            myName = ""
            myEntry = ""
        End Sub
    #End Region

    #Region "public methods"
        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CLinkButton
            ' Every field is an immutable string, so this member-wise copy is already a full,
            ' independent duplicate.
            Dim target As New CLinkButton
            With target
                .Id = Id
                .Name = Name
                .Entry = Entry
            End With
            Return target
        End Function

        ''' <summary>
        ''' オブジェクトの値比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLinkButton) As Boolean
            ' Compares Id, Name and Entry in that order, ordinally and case-sensitively, and stops
            ' at the first difference. objInfo must not be Nothing, and a Name or Entry set to
            ' Nothing on this instance throws instead of comparing.
            With objInfo
                If Not Id.Equals(.Id) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
            End With
            Return True
        End Function
    #End Region
    End Class
End Namespace
