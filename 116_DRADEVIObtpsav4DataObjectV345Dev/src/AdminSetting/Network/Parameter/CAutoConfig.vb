' Holds one auto-configuration entry: an index, a name, and an enable text that defaults to
' "False". Copy duplicates the three texts into a new instance, and Equals compares them in order,
' stopping at the first difference. IsEnable is a Boolean view over the enable text and is
' excluded from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType("AutoConfig")> _
    Public Class CAutoConfig
        ''' <summary>
        ''' Index
        ''' </summary>
        Public Property Index() As String
            Set(ByVal Value As String)
                myIndex = Value
            End Set
            Get
                Return myIndex
            End Get
        End Property
        Private myIndex As String = ""
        ''' <summary>
        ''' Name
        ''' </summary>
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property
        Private myName As String = ""
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>
        ''' Reading IsEnable needs this field to hold text that converts to a Boolean, such as the
        ''' default "False".
        ''' </summary>
        Private myEnable As String = "False"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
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
        ''' オブジェクトの内容を比較します
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' objInfo must not be Nothing. Comparisons are ordinal and case-sensitive.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' XML読み書き用 有効／無効
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Stores "True" or "False" through Visual Basic conversion, and the getter
                ' converts the text back. Enable must therefore hold text that converts to a
                ' Boolean.
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
    End Class
End Namespace
