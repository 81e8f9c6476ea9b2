' Holds one automatic-configuration entry as three strings (index, name and an enable flag) that
' XmlSerializer writes and reads. Copy makes a field-by-field duplicate and Equals makes a
' field-by-field comparison; CAutoConfigList relies on both to clone and compare whole lists. The
' enable flag is stored as text and read or written as a Boolean through IsEnable, which is
' excluded from the XML so only the string form is persisted.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' The XML type name is AutoConfig whatever the class is called, so renaming the attribute
    ''' value changes the serialized form.
    ''' </summary>
    <XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig

#Region "Member"
        ''' <summary>Index</summary>
        Private myIndex As String
        ''' <summary>名称</summary>
        Private myName As String
        ''' <summary>イネーブル</summary>
        Private myEnable As String

#End Region

#Region "Property"

        ''' <summary>Index</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>名称</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>イネーブル</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.myIndex = ""
            Me.myName = ""
            ' Enable starts as "False", the same text CStr(False) produces, so IsEnable can read
            ' it with CBool before anything else is set.
            Me.myEnable = "False"
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfig
            Dim objNew As New CAutoConfig

            With objNew
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' objInfo and this instance's own fields must be non-Nothing, because Equals is called
            ' on them; a Nothing field on objInfo simply compares unequal. The comparison is
            ' ordinal and case-sensitive, and it returns at the first field that differs.
            With objInfo
                If (Not (Me.Index.Equals(.Index))) Then
                    Return False
                End If
                If (Not (Me.Name.Equals(.Name))) Then
                    Return False
                End If
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" in any casing work; text
                ' CBool cannot parse, such as an empty string, makes the getter throw.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) yields "True", which keeps the stored text in the same form the
                ' constructor uses.
                Me.myEnable = CStr(value)
            End Set
        End Property
#End Region
    End Class
End Namespace
