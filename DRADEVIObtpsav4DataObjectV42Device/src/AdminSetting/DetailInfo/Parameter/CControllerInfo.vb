' Describes a controller by three strings (type, name, version) and keeps a typed, ordered list of
' them. Copy on the list builds a new list of fresh element copies. Equals on the list compares
' the counts, then compares each pair at the same index through the element's field-wise Equals.
' The typed indexer and Add let XmlSerializer treat the list as a sequence of controller entries
' under the given namespace.
Imports System.Collections.Generic

Namespace AdminSetting.DetailInfo.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerDetailCollection
    Inherits CollectionBase

#Region " Indexer "

    Default Public Property Item(ByVal index As Integer) As CControllerInfo
        Get

            Return CType(List(index), CControllerInfo)

        End Get
        Set(ByVal value As CControllerInfo)

            List(index) = value

        End Set
    End Property

#End Region

#Region " Public Method "

    ''' <summary>
    ''' Returns the index where the entry lands, so the first Add on an empty list returns 0.
    ''' CollectionBase rejects Nothing with ArgumentNullException, so Copy and Equals never meet a
    ''' Nothing element.
    ''' </summary>
    Public Function Add(ByVal value As CControllerInfo) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CControllerInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CControllerInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CControllerInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>オブジェクトコピーインスタンス</returns>
    Public Function Copy() As CControllerDetailCollection
        Dim _list As New CControllerDetailCollection
        For i As Integer = 0 To Me.Count - 1
            _list.Add(Me.Item(i).Copy())
        Next
        Return _list
    End Function


    Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean

        '--個数チェック
        If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then Return False

        '--ローカル要素チェック
        For i As Integer = 0 To Me.Count - 1
            ' Both sides are typed as CControllerInfo, so overload resolution picks the field-wise
            ' Equals below rather than Object.Equals.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next

        Return True

    End Function
#End Region

End Class

<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo.Parameter")> _
Public Class CControllerInfo

#Region " Field "

    Private myType As String
    Private myName As String
    Private myVersion As String

#End Region

#Region " 公開プロパティ定義 "

    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal value As String)
            myVersion = value
        End Set
    End Property

#End Region


#Region " コンストラクタ "

    ''' <summary>
    ''' Fields start empty rather than Nothing, so the String.Equals calls in Equals have an
    ''' instance to run on.
    ''' </summary>
    Public Sub New()
        myType = ""
        myName = ""
        myVersion = ""
    End Sub

#End Region

#Region " Public Method "

    Public Function Copy() As CControllerInfo

        Dim _copy As New CControllerInfo
        With _copy
            .Type = Type
            .Name = Name
            .Version = Version
        End With
        Return _copy

    End Function

    ''' <summary>
    ''' Checks Type, Name and Version in that order with ordinal, case-sensitive comparison, and
    ''' returns False at the first difference. A Nothing argument raises NullReferenceException on
    ''' the first field access.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
        Dim _info As CControllerInfo = objInfo
        If Not Type.Equals(_info.Type) Then
            Return False
        End If

        If Not Name.Equals(_info.Name) Then
            Return False
        End If

        If Not Version.Equals(_info.Version) Then
            Return False
        End If

        _info = Nothing
        Return True

    End Function
#End Region

End Class

End Namespace
