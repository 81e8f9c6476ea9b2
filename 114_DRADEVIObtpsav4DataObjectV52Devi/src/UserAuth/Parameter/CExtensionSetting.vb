Namespace UserAuth.Parameter
''' <summary>
''' 拡張クラス
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.UserAuth.Parameter")> _
Public Class CExtensionSetting
#Region "variable"
    ''' <summary>ID</summary>
    Private myId As String 'Never Null
    ''' <summary>タイプ</summary>
    Private myType As String 'Never Null
    ''' <summary>名前</summary>
    Private myName As String 'Nullable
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
    ''' <summary>タイプ</summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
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
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Name is documented as nullable but starts empty like the others.
        myId = ""
        myType = ""
        myName = ""
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' 複製を作成する
    ''' </summary>
    ''' <returns>複製</returns>
    Public Function Copy() As CExtensionSetting
        ' Strings are immutable, so the copy is independent of this object.
        Dim target As New CExtensionSetting
        With target
            .Id = Id
            .Type = Type
            .Name = Name
        End With
        Return target
    End Function

    ''' <summary>
    ''' オブジェクトの値比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CExtensionSetting) As Boolean
        ' objInfo must not be Nothing. This object's Id and Type must not be Nothing either,
        ' since each one receives the String.Equals call. A Nothing on the other side just
        ' compares unequal.
        With objInfo
            If Not Id.Equals(.Id) Then Return False
            If Not Type.Equals(.Type) Then Return False
            If Not String.Equals(Name, .Name) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
