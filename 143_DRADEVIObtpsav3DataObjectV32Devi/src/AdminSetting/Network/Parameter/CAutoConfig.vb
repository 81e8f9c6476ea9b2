' Defines an automatic-configuration entry, made of an Index, a Name and an Enable flag stored as
' "True"/"False" text, plus a typed collection of these entries. The entry's Copy and Equals cover
' its three strings. The list's Copy and Equals walk the entries by position and delegate to those
' entry methods. IsEnable gives Boolean access to the flag and is kept out of XML.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfig

        ''' <summary>Index</summary>
        Private myIndex As String = ""
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>Name</summary>
        Private myName As String = ""
        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAutoConfig
            ' All three members are strings, so assigning them one by one gives an independent
            ' copy.
            Dim odData As New CAutoConfig
            With odData
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal, so an Enable of "false" and one
            ' of "False" differ here, although IsEnable treats them alike.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function


#Region "削除予定"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts Boolean words in any letter case and numeric text; for example,
                ' "0" gives False. Any other text loaded from XML throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Typed CollectionBase wrapper. CollectionBase refuses Nothing, so Copy and Equals can
    ''' dereference every stored entry.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfigList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The index must lie in 0..Count-1, otherwise ArgumentOutOfRangeException is thrown.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Return CType(MyBase.List(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAutoConfig) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' CAutoConfig does not override Object.Equals, so IndexOf, Contains and Remove find only
        ''' the same instance. A copied entry with equal fields is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAutoConfig) _
            As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As _
                                        CAutoConfig)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CAutoConfig)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAutoConfig) _
            As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CAutoConfigList
            ' Passes each entry through its own Copy in order, so the new list shares no entries
            ' with this one.
            Dim odList As New CAutoConfigList
            For i As Integer = 0 To Me.Count - 1
                odList.Add(Me(i).Copy)
            Next
            Return odList
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            ' Returns False when objInfo is Nothing or the counts differ. Otherwise entries are
            ' compared position by position, so reordering the same entries makes the lists
            ' unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
