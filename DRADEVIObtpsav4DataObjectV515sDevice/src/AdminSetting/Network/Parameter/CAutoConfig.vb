' Holds one auto-configuration entry of index, name and an enable flag for XML serialization, with
' a copy routine, a field-by-field comparison and a Boolean view of the flag. Enable keeps the
' flag as Boolean text. IsEnable is excluded from serialization and converts to and from that same
' field, so only the string form is written out.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>Auto Config Class</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfig
        Private myIndex As String = ""
        ''' <summary>Serial number</summary>
        ''' <value>Index</value>
        ''' <returns>Index</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Private myName As String = ""
        ''' <summary>Name</summary>
        ''' <value>Name</value>
        ''' <returns>Name</returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "False", the text CStr(False) produces, so a new entry is disabled and
        ''' IsEnable can read it without a conversion error.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>Property for Enable element</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoConfig
            ' Copies the three fields into a new instance, so assigning a field on either object
            ' afterwards leaves the other unchanged.
            Dim objInfo As New CAutoConfig

            With objInfo
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' String.Equals is ordinal and case-sensitive, so Enable "true" and "True" differ here
            ' although IsEnable gives True for both. The first mismatch returns False, and the
            ' argument is not checked for Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts the text in any letter case. A value it cannot convert, such as an
                ' empty Enable, raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", keeping Enable in a form that CBool reads back.
                myEnable = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
