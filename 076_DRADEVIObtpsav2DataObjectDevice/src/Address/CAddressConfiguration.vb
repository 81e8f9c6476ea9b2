' Holds the device's address-book editing capability, its maximum address number and its
' user-editing capability, all as text. The constructor starts them empty, Copy duplicates them
' and Equals compares all three.
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_64]アドレス帳編集(登録)上位機能可否情報データオブジェクト定義
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.Address")>
    Public Class CAddressConfiguration

        ''' <summary>
        ''' All three values are strings starting as "", and nothing here parses MaxValue as a
        ''' number.
        ''' </summary>
        Private mySupport As String
        Private myMaxValue As String
        Private myUserEdit As String

        ''' <summary>
        ''' 上位機能可否情報
        ''' </summary>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set
                mySupport = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレス番号最大数(登録上限情報)
        ''' </summary>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set
                myMaxValue = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー編集上位機能可否情報
        ''' </summary>
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set
                myUserEdit = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            mySupport = ""
            myMaxValue = ""
            myUserEdit = ""
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CAddressConfiguration
            ' The three strings are immutable, so assigning them makes the copy independent of the
            ' source.
            Dim Target As New CAddressConfiguration
            With Target
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return Target
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' Returns False at the first differing value. The argument and the strings on both
            ' sides must be non-Nothing, since Equals is called on each.
            Dim Target As CAddressConfiguration
            Target = CType(objInfo, CAddressConfiguration)
            With Target
                If Support.Equals(.Support) = False Then Return False
                If MaxValue.Equals(.MaxValue) = False Then Return False
                If UserEdit.Equals(.UserEdit) = False Then Return False
            End With
            Target = Nothing
            Return True
        End Function

    End Class

End Namespace
