' Holds an Mdn setting as two XML-serialized strings: a flag kept as text, starting as "False",
' and an MdnTo value, starting empty. Copy duplicates the setting, and the typed Equals compares
' it field by field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMdn
        Private myEnable As String
        Private myMdnTo As String

        Public Sub New()
            myEnable = "False"
            myMdnTo = ""
        End Sub

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property MdnTo() As String
            Get
                Return myMdnTo
            End Get
            Set(ByVal value As String)
                myMdnTo = value
            End Set
        End Property

        Public Function Copy() As CMdn
            Dim tmp As New CMdn
            With tmp
                .Enable = Me.Enable
                .MdnTo = Me.MdnTo
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' Compares Enable and then MdnTo with ordinal String.Equals, returning False at the first
        ''' difference. objInfo and this instance's fields must not be Nothing, because both are
        ''' dereferenced.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMdn) As Boolean
            With CType(objInfo, CMdn)
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.MdnTo.Equals(.MdnTo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
