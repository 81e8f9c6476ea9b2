' Holds the access control setting: an enable state kept as text starting "False" and a list of
' filtering address ranges, both written by XmlSerializer. IsEnable, which the serializer skips,
' converts that text to and from Boolean. GetItemByIndex looks an entry up in the list by its
' Index value. Copy stores a copy of the list, and Equals compares the enable text first and then
' the lists through the list type's own Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' アクセス制御を保持するクラス
    ''' </summary>
    <XmlType(TypeName:="Admission")> _
    Public Class CAdmission

#Region " Property "

        ''' <summary>
        ''' アクセス制御のリスト数
        ''' </summary>
        Public Const AddressRangeList_MAX As Integer = 5

        ''' <summary>
        ''' アクセス制御使用可否
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' アクセス制御使用可否
        ''' </summary>
        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                ' Stored as given; IsEnable converts it to Boolean, so only text such as "True" or
                ' "False" can be read back through that property without an InvalidCastException.
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' アクセス制御のセットパラメータ
        ''' </summary>
        Private myAddressRangeList As New CFilteringAddressRangeList
        ''' <summary>
        ''' アクセス制御のセットパラメータ
        ''' </summary>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Get
                AddressRangeList = myAddressRangeList
            End Get
            Set(ByVal Value As CFilteringAddressRangeList)
                ' Replaces the list reference; GetItemByIndex reads the field, so it searches
                ' whichever list was assigned last.
                myAddressRangeList = Value
            End Set
        End Property


#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CAdmission

            Dim cpy As New CAdmission
            With cpy
                .Enable = Enable
                ' Takes the list's own Copy rather than the reference, so this instance's list
                ' object is not handed to the copy.
                .AddressRangeList = AddressRangeList.Copy
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean

            ' objInfo must not be Nothing, since reading .Enable from it throws. The enable text
            ' is compared with ordinal, case-sensitive String.Equals, so "True" and "true" differ.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' アクセス制御使用可否(True:有効)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Text-to-Boolean conversion of the stored value; the default "False" reads as
                ' False.
                IsEnable = myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as its text form, "True" or "False".
                myEnable = Value
            End Set
        End Property

#End Region

#Region " Methods Using In Sharp "

        ''' <summary>
        ''' インデックスからパラメータを取得する
        ''' </summary>
        ''' <param name="_Index"></param>
        ''' <returns></returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange

            'リストから一意のインデックスを持つパラメータを
            'インデックスをキーにして検索し返す

            For i = 0 To myAddressRangeList.Count - 1
                ' Matches on the item's Index value, not its list position: with items whose Index
                ' values are "3" and then "1", passing "1" returns the second item. If Index
                ' values repeat, the first match wins.
                If myAddressRangeList.Item(i).Index = _Index Then
                    Return myAddressRangeList.Item(i)
                End If
            Next

            ' Returned both for an empty list and when no item has the given Index, so callers get
            ' Nothing rather than an exception.
            Return Nothing

        End Function

#End Region

    End Class
End Namespace
