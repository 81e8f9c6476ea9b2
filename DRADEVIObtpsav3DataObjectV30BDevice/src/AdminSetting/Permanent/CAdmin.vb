' Keeps an administrator's name, internal telephone number and contact address as strings; Copy
' and Equals work on all three, and XmlSerializer reads and writes them through the public
' properties.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent

    ''' <summary>
    ''' XmlSerializer puts this type in the given XML namespace and names each element after its
    ''' property, so renaming a property changes the XML it writes and stops it reading XML written
    ''' earlier.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CAdmin
        ''' <summary>
        ''' 管理者氏名を保持するプロパティ
        ''' </summary>
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 内線電話番号を保持するプロパティ
        ''' </summary>
        Private myInternalTelephone As String = ""
        Public Property InternalTelephone() As String
            Get
                Return myInternalTelephone
            End Get
            Set(ByVal Value As String)
                myInternalTelephone = Value
            End Set
        End Property

        ''' <summary>
        ''' 連絡先(メールアドレス)を保持するプロパティ
        ''' </summary>
        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CAdmin</returns>
        Public Function Copy() As CAdmin

            ' Strings are immutable, so assigning the same references is enough: later changes to
            ' this object cannot alter the copy.
            Dim v As CAdmin = New CAdmin()
            With v
                .Name = Name
                .InternalTelephone = InternalTelephone
                .Address = Address
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CAdmin) As Boolean

            ' objInfo must not be Nothing, and neither may this instance's strings, because Equals
            ' is called on them; String.Equals is ordinal and case-sensitive, so "Ann" and "ann"
            ' differ.
            With objInfo
                If Not (Me.Name.Equals(.Name)) Then Return False '管理者氏名
                If Not (Me.InternalTelephone.Equals(.InternalTelephone)) Then Return False '内線番号
                If Not (Me.Address.Equals(.Address)) Then Return False '連絡先
            End With

            Return True

        End Function


    End Class
End Namespace
