' Holds a version entry as a name and a code, plus a typed, ordered list of such entries. Each
' entry can build a field-by-field copy of itself and compare itself field by field with another
' entry. The list's Copy and Equals walk the list in index order and call the entry's Copy and
' Equals on each element. The XML attributes set the type name for the entries and the namespace
' for the list.
Imports System.Collections.Generic

Namespace AdminSetting.DetailInfo
<Xml.Serialization.XmlType(TypeName:="Version")> _
Public Class CVersion

#Region " Field "

    Private myName As String
    Private myCode As String

#End Region


#Region " 公開プロパティ定義 "

    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    Public Property Code() As String
        Get
            Return myCode
        End Get
        Set(ByVal value As String)
            myCode = value
        End Set
    End Property
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' Both fields start as empty strings, so Equals has a string instance to call String.Equals
    ''' on, and two new instances compare equal.
    ''' </summary>
    Public Sub New()
        myName = ""
        myCode = ""
    End Sub
#End Region

#Region " Public Method "

    Public Function Copy() As CVersion

        Dim _copy As New CVersion
        With _copy
            .Name = Name
            .Code = Code
        End With
        Return _copy
    End Function

    ''' <summary>
    ''' Compares Name and then Code with ordinal, case-sensitive String.Equals, so "V1" and "v1"
    ''' differ. The list's IndexOf, Contains and Remove do not reach this method: they match by
    ''' reference through Object.Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVersion) As Boolean
        Dim _info As CVersion = objInfo
        If Not Name.Equals(_info.Name) Then
            Return False
        End If

        If Not Code.Equals(_info.Code) Then
            Return False
        End If

        _info = Nothing
        Return True
    End Function

#End Region

End Class

<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.DetailInfo")> _
Public Class CVersionCollection
    Inherits CollectionBase

#Region " Indexer "

    Default Public Property Item(ByVal index As Integer) As CVersion
        Get

            Return CType(List(index), CVersion)

        End Get
        Set(ByVal value As CVersion)

            List(index) = value

        End Set
    End Property

#End Region

#Region " Public Method "

    Public Function Add(ByVal value As CVersion) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CVersion) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CVersion)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CVersion) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>オブジェクトコピーインスタンス</returns>
    Public Function Copy() As CVersionCollection
        ' Each element goes through CVersion.Copy, so the new list shares no entries with this
        ' one, and an empty list copies to an empty list.
        Dim _list As New CVersionCollection
        For i As Integer = 0 To Me.Count - 1
            _list.Add(Me.Item(i).Copy())
        Next
        Return _list
    End Function


    ''' <summary>
    ''' Order matters: lists [A, B] and [B, A] compare unequal unless A and B match field by field.
    ''' Nothing, or a different Count, returns False before any element is examined.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean

        '--個数チェック
        If objInfo Is Nothing OrElse objInfo.Count <> Me.Count Then Return False

        '--ローカル要素チェック
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next

        Return True

    End Function
#End Region

End Class
End Namespace
