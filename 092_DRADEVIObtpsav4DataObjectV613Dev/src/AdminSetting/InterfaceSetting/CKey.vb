' Holds one key entry as four strings (index, type, length and key text), all starting empty and
' serialized in the InterfaceSetting namespace. Copy duplicates the four strings into a new
' instance. Equals compares them in that order and returns False at the first ordinal,
' case-sensitive mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

#Region " Declaration "

        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        ''' <summary>
        ''' Backs StringInfo. XmlSerializer names the element after the property, not after this
        ''' field.
        ''' </summary>
        Private myString As String = ""

#End Region

#Region " Public Property "

        Public Property Index() As String
            Get
                Return (Me.myIndex)
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Length is kept as text, and nothing here checks it against the length of StringInfo.
        ''' </summary>
        Public Property Length() As String
            Get
                Return (Me.myLength)
            End Get
            Set(ByVal Value As String)
                Me.myLength = Value
            End Set
        End Property

        Public Property StringInfo() As String
            Get
                Return (Me.myString)
            End Get
            Set(ByVal Value As String)
                Me.myString = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every field is a string, so this copy shares no mutable state with the original.
        ''' </summary>
        Public Function Copy() As CKey
            Dim objInfo As New CKey
            objInfo.Index = Me.Index
            objInfo.Type = Me.Type
            objInfo.Length = Me.Length
            objInfo.StringInfo = Me.StringInfo
            Return (objInfo)
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and this instance's fields must not be Nothing, since each
        ''' comparison dereferences them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            With objInfo
                Select Case True
                    Case Not Me.Index.Equals(.Index) : Return (False)
                    Case Not Me.Type.Equals(.Type) : Return (False)
                    Case Not Me.Length.Equals(.Length) : Return (False)
                    Case Not Me.StringInfo.Equals(.StringInfo) : Return (False)
                End Select
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
