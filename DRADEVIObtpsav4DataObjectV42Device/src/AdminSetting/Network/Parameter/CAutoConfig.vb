' Holds one feature entry as three strings: a 0-based index, a feature name and an enable state
' starting "False". XmlSerializer writes all three, while IsEnable is a Boolean view of the enable
' text that the serializer skips. Copy and Equals cover Index, Name and Enable in that order.
' Equals uses ordinal, case-sensitive String.Equals and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' 機能名/機能ステータスを保持するクラス
    ''' </summary>
    <XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig

#Region " Property "

        ''' <summary>
        ''' インデックス
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' インデックス(0origin)
        ''' </summary>
        Public Property Index() As String
            Get
                Index = myIndex
            End Get
            Set(ByVal Value As String)
                ' Index is compared as text, so "2" and "02" count as different entries.
                myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 機能名
        ''' </summary>
        Private myName As String = ""
        ''' <summary>
        ''' 機能名
        ''' </summary>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>
        ''' 機能ステータス
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' 機能ステータス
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

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '何もしない
        End Sub

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        Public Function Copy() As CAutoConfig

            ' Assigning the strings is enough for an independent copy, since .NET strings are
            ' immutable.
            Dim cpy As New CAutoConfig

            With cpy
                .Index = Index
                .Name = Name
                .Enable = Enable
            End With

            Copy = cpy

        End Function

        ''' <summary>
        ''' 指定されたクラスの内容と等価であるかを返す
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean

            ' objInfo must not be Nothing, since the first read of .Index on it throws.
            With objInfo

                If Index.Equals(.Index) = False Then
                    Return False
                End If

                If Name.Equals(.Name) = False Then
                    Return False
                End If

                ' Compared as text, so "True" and "true" differ here although IsEnable reads both
                ' as True.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

            End With

            ' Reached only when all three strings matched exactly.
            Return True

        End Function

#End Region

#Region " Properties Using In Sharp "

        ''' <summary>
        ''' 機能ステータス(True:ON)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Text-to-Boolean conversion of the stored value; the default "False" reads as
                ' False.
                IsEnable = myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as "True" or "False", the form the serialized Enable then
                ' carries.
                myEnable = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
