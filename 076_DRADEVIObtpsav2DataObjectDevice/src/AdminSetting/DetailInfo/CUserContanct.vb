' Holds the contact details offered to users as four strings. Copy duplicates them into a new
' instance, and Equals compares them one by one in declaration order. Both methods list the same
' four properties, so a property added later must appear in both to be copied and compared.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' ユーザーに提供する情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CUserContanct

        ''' <summary>
        ''' Defaults are empty strings, so two newly constructed instances compare equal, and Copy
        ''' of a fresh object yields another with four empty values.
        ''' </summary>
        Private myContact As String = ""
        Private myName As String = ""
        Private myLocation As String = ""
        Private myInternalNumber As String = ""

        ''' <summary>
        ''' 連絡先
        ''' </summary>
        Public Property Contact() As String
            Get
                Return myContact
            End Get
            Set(ByVal value As String)
                myContact = value
            End Set
        End Property

        ''' <summary>
        ''' 名前
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' 場所
        ''' </summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' 内線番号
        ''' </summary>
        Public Property InternalNumber() As String
            Get
                Return myInternalNumber
            End Get
            Set(ByVal value As String)
                myInternalNumber = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CUserContanct

            ' The new instance starts with its own empty defaults, which the With block then
            ' overwrites property by property.
            Dim objInfo As New CUserContanct
            With objInfo
                .Contact = Me.Contact
                .Name = Me.Name
                .Location = Me.Location
                .InternalNumber = Me.InternalNumber
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CUserContanct) As Boolean
            ' String.Equals here is ordinal, so Location "Room 1" and "room 1" differ, and leading
            ' or trailing spaces count. A Nothing argument throws NullReferenceException when
            ' .Contact is read.
            With objInfo
                If Not Me.Contact.Equals(.Contact) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.InternalNumber.Equals(.InternalNumber) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
