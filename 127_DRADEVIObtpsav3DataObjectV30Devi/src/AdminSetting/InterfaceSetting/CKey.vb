' Holds one key entry as four string properties, Index, Type, Length and StringInfo, with Copy
' building a new instance field by field and a typed Equals comparing those four fields in order.
Option Strict On
Option Explicit On 

Namespace AdminSetting.InterfaceSetting

    ''' <summary>
    ''' Key 忣曬
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey
        Private myIndex As String = ""
        Private myType As String = ""
        Private myLength As String = ""
        ''' <summary>
        ''' Backs the StringInfo property; XmlSerializer names the element after the property, so
        ''' the XML uses StringInfo, not the field's name.
        ''' </summary>
        Private myString As String = ""

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Length
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property

        ''' <summary>
        ''' String
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StringInfo() As String
            Get
                Return myString
            End Get
            Set(ByVal Value As String)
                myString = Value
            End Set
        End Property

        ''' <summary>
        ''' 僐僺乕偟幚懱傪曉偡
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKey
            ' All four values are immutable strings, so this copy shares nothing that could change
            ' later.
            Dim tmpObj As New CKey
            With tmpObj
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
            Return tmpObj
        End Function

        ''' <summary>
        ''' 儁乕僕嵟忋晹偑摨偠偐敾掕晅偗
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            ' objInfo must not be Nothing; all four fields must match exactly, case included, and
            ' the first mismatch returns False without checking the rest.
            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Length.Equals(.Length) = False Then Return False
                If Me.StringInfo.Equals(.StringInfo) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
