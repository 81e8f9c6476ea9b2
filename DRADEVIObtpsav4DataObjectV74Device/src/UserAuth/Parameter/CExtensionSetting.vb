' Holds one extension setting as three text values, Id, Type and Name, each starting as an empty
' string so that Equals can run on a new instance without meeting Nothing. Copy creates a new
' instance and fills it through the public setters. Equals compares the three values in order and
' returns False at the first one that differs.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Extension Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CExtensionSetting
        Private myId As String = ""
        Private myType As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Id
        ''' </summary>
        Public Property Id() As String
            Get
                Return myId
            End Get
            Set(ByVal value As String)
                myId = value
            End Set
        End Property
        ''' <summary>
        ''' Type
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property
        ''' <summary>
        ''' Name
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
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CExtensionSetting
            Dim objCopy As New CExtensionSetting()
            With objCopy
                .Id = Id
                .Type = [Type]
                .Name = Name
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CExtensionSetting) As Boolean
            With objInfo
                ' String.Equals compares ordinally and with case, so an Id of "A" does not equal
                ' "a". objInfo must not be Nothing, and neither may this instance's values,
                ' because Equals is called on each of them.
                If Not Id.Equals(.Id) Then Return False
                If Not [Type].Equals(.Type) Then Return False
                If Not Name.Equals(.Name) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
