' Holds one indexed entry made of an index, an entry flag and the names of an encryption algorithm
' and an authentication algorithm, all kept as strings for XML serialization. Copy and Equals work
' field by field. IsEntry is excluded from XML and converts Entry with CBool and CType, so Entry
' uses the texts "True" and "False" rather than "On" and "Off".
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' [Ike]要素パラメータクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> Public Class CIkeInfo

#Region "メンバ変数"

        Private myIndex As String
        Private myEntry As String
        Private myEncryptionAlgorithm As String
        Private myAuthenticationAlgorithm As String

#End Region

#Region "定数"

        ''' <summary>
        ''' These are the values meant for the two algorithm fields; the setters store any text
        ''' without checking it against them.
        ''' </summary>
        Public Const EncryptionAlgorithm_Off As String = "Off"
        Public Const EncryptionAlgorithm_DesCbc As String = "Des_Cbc"
        Public Const EncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"

        Public Const AuthenticationAlgorithm_Off As String = "Off"
        Public Const AuthenticationAlgorithm_Md5 As String = "Md5"
        Public Const AuthenticationAlgorithm_Sha1 As String = "Sha1"
#End Region

#Region "プロパティ"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property EncryptionAlgorithm() As String
            Get
                Return myEncryptionAlgorithm
            End Get
            Set(ByVal Value As String)
                myEncryptionAlgorithm = Value
            End Set
        End Property

        Public Property AuthenticationAlgorithm() As String
            Get
                Return myAuthenticationAlgorithm
            End Get
            Set(ByVal Value As String)
                myAuthenticationAlgorithm = Value
            End Set
        End Property

#End Region 'プロパティ

#Region "コンストラクタ"

        Sub New()
            myIndex = ""
            ' False.ToString yields "False", which is a form CBool in IsEntry can parse back.
            myEntry = False.ToString
            myEncryptionAlgorithm = EncryptionAlgorithm_Off
            myAuthenticationAlgorithm = AuthenticationAlgorithm_Off
        End Sub

#End Region  'コンストラクタ

#Region "メソッド"

        ''' <summary>
        ''' Every field is a string, so copying the references produces an independent object.
        ''' </summary>
        Public Function Copy() As CIkeInfo
            Dim objInfo As New CIkeInfo()

            With objInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .EncryptionAlgorithm = Me.EncryptionAlgorithm
                .AuthenticationAlgorithm = Me.AuthenticationAlgorithm
            End With

            Copy = objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither object's fields may be Nothing. The comparison
        ''' is ordinal and case-sensitive and stops at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIkeInfo) As Boolean
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not EncryptionAlgorithm.Equals(.EncryptionAlgorithm) Then Return False
                If Not AuthenticationAlgorithm.Equals(.AuthenticationAlgorithm) Then Return False
            End With

            Return True
        End Function

#End Region 'メソッド

        <XmlIgnore()> Public Property IsEntry() As Boolean
            Get
                ' CBool parses "True" or "False" in any letter case, or numeric text such as "0"
                ' or "1". Other text, such as "On", throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' Converts the Boolean to "True" or "False", which keeps Entry in a form the
                ' getter accepts.
                myEntry = CType(Value, String)
            End Set
        End Property

    End Class 'CIkeInfo

End Namespace
