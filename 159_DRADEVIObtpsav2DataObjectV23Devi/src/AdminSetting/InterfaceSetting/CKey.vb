' Holds one key entry of an interface setting as four strings: index, type, length, and a value
' exposed as StringInfo. Values are stored as text without checks, and nothing here relates the
' Length text to the StringInfo text. The constructor sets empty strings. Copy and Equals handle
' the four values in declaration order. CKeyList calls both methods for each element.
Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        ''' <summary>Index</summary>
        Private myIndex As String
        ''' <summary>Type</summary>
        Private myType As String
        ''' <summary>Length</summary>
        Private myLength As String
        ''' <summary>String</summary>
        Private myString As String

#Region "Property"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        ''' <summary>Type</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        ''' <summary>Length</summary>
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property
        ''' <summary>String</summary>
        Public Property StringInfo() As String
            Get
                ' The property is named StringInfo while its field is myString. XmlSerializer uses
                ' the property name for the element.
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Empty strings keep Equals from calling String.Equals on a Nothing value of a fresh key.
        ''' </summary>
        Public Sub New()
            myIndex = ""
            myType = ""
            myLength = ""
            myString = ""
        End Sub
#End Region

#Region "Copy"
        Public Function Copy() As CKey
            Dim ret As New CKey

            With ret
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. Two keys with the same Index and Type but different Length
        ''' values fail at the third check, before StringInfo is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Length.Equals(.Length) Then
                    Return False
                End If
                If Not Me.StringInfo.Equals(.StringInfo) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
