' Holds one Active Directory domain entry for user authentication as three strings: an index
' defaulting to "1", an entry value defaulting to the text "False", and the domain name. XmlType
' gives it the name ActiveDirectoryDomainInfo for XmlSerializer, and Copy and Equals cover exactly
' these three strings.
Imports System
Imports System.Xml.Serialization
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ユーザ認証設定情報for DataObject 65
    ''' </summary>
    <XmlType("ActiveDirectoryDomainInfo")> _
    Public Class CActiveDirectoryDomainInfo

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myIndex As String = "1"

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myEntry As String = "False"

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property Entry() As String
            Get
                ' Entry is text, not Boolean, so it starts as "False" and any string may be stored
                ' in it.
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>情報の状態を示すフラグ</summary>
        Private myActiveDirectoryDomain As String = ""

        ''' <summary>情報の状態を示すフラグ</summary>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property


        ''' <summary>
        ''' オブジェクトの複製を行います。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CActiveDirectoryDomainInfo
            ' Builds a new instance and copies the three strings; strings cannot be changed in
            ' place, so the copy shares nothing mutable with its source.
            Dim tmpObj As CActiveDirectoryDomainInfo

            ' オブジェクトの複製
            tmpObj = New CActiveDirectoryDomainInfo
            With tmpObj

                .Index = Me.Index
                .Entry = Me.Entry
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain

            End With

            ' Assigning to the function name sets the return value, so clearing tmpObj afterwards
            ' does not affect what is returned.
            Copy = tmpObj

            ' オブジェクトの解放
            tmpObj = Nothing

        End Function
        ''' <summary>
        ''' オブジェクトの比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

            ' A Nothing argument throws, as does a Nothing string on this instance; a Nothing
            ' string in the argument only yields False.
            With objInfo

                ' Comparison is ordinal text: Index "1" and "01" differ, and Entry "False" does
                ' not equal "false".
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Entry.Equals(.Entry) = False Then Return False
                If Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' 独自クラス
        ''' </summary>
        Public Sub New()

        End Sub

    End Class
End Namespace

