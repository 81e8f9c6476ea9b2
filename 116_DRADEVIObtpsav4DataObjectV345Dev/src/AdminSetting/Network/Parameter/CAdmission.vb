' Holds an address-restriction setting made of an enable text and a list of filtering address
' ranges. Copy clones the list through the list's own Copy, and Equals compares the enable text
' first and then the list. GetItemByIndex scans the list for the range whose Index matches the
' given value. IsEnable is a Boolean view over the same enable text and is excluded from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("Admission")> _
    Public Class CAdmission

        '制限するアドレスグループ最大数
        Public Const AddressRangeList_MAX As Integer = 5

        ''' <summary>
        ''' 制限するアドレス指定設定（制限しますかのラジオボタン）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        ''' Stored as text. IsEnable writes "True" or "False" here, and reading IsEnable needs text
        ''' that converts to a Boolean.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' 制限するアドレスグループ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressRangeList() As CFilteringAddressRangeList
            Set(ByVal Value As CFilteringAddressRangeList)
                myAddressRangeList = Value
            End Set
            Get
                Return myAddressRangeList
            End Get
        End Property
        ''' <summary>
        ''' Created eagerly so Copy, Equals and GetItemByIndex all work on a new instance.
        ''' </summary>
        Private myAddressRangeList As New CFilteringAddressRangeList

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAdmission
            Dim objNew As CAdmission = New CAdmission
            With objNew
                .Enable = Me.Enable
                .AddressRangeList = Me.AddressRangeList.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAdmission) As Boolean
            ' objInfo must not be Nothing. Enable is compared as text, so "True" and "true" count
            ' as different values.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.AddressRangeList.Equals(.AddressRangeList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' The Boolean becomes "True" or "False" through Visual Basic conversion, and the
                ' getter converts the text back. If Enable holds text such as "On", reading
                ' IsEnable raises InvalidCastException.
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>
        ''' 指定されたインデックスに該当するアイテムを返します
        ''' </summary>
        ''' <param name="_Index">検索対象インデックス</param>
        ''' <returns>CFilteringAddressRange</returns>
        ''' <remarks></remarks>
        Public Function GetItemByIndex(ByVal _Index As String) As CFilteringAddressRange
            ' Scans the list in order and returns the first range whose Index matches. It returns
            ' Nothing when no range matches or the list is empty.
            Dim i As Integer
            For i = 0 To Me.myAddressRangeList.Count - 1
                If Me.myAddressRangeList.Item(i).Index = _Index Then
                    Return Me.myAddressRangeList.Item(i)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
