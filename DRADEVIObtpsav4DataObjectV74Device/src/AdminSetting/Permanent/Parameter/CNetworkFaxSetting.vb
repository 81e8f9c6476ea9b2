' Describes one network-fax configuration for XML: a fax type string taken from the TypeInfo_
' constants, a SIP block and an IP-address block, mono and color compression strings, and an IP
' fax T.38 string. The constructor defaults the type to None and mono compression to Mh, so a new
' instance reports IsFaxTypeNone. Copy and Equals go member by member and delegate the two nested
' blocks to their own Copy and Equals. The three read-only IsFaxType properties test TypeInfo
' against the constants and are not serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class CNetworkFaxSetting
    Public Const TypeInfo_SipFax As String = "SipFax"
    Public Const TypeInfo_IPAddressFax As String = "IPAddressFax"
    Public Const TypeInfo_None As String = "None"

    Public Const CompressMono_Mh As String = "Mh"
    Public Const CompressMono_Mr As String = "Mr"
    Public Const CompressMono_Mmr As String = "Mmr"

    Public Const CompressColor_None As String = "None"
    Public Const CompressColor_JpegColor As String = "JpegColor"
    Public Const CompressColor_JpegGray As String = "JpegGray"

    ''' <summary>
    ''' Serialized as the Type element, although the code names the property TypeInfo.
    ''' </summary>
    <XmlElement(ElementName:="Type")> _
    Public Property TypeInfo As String
    Public Property SipFax() As CSipFax
    Public Property CompressMono() As String
    Public Property CompressColor() As String
    Public Property IPAddressFax() As CIPAddressFax
    ''' <summary>
    ''' The device's IP fax (T.38) setting, as the SdkLib reads it from the NetworkFaxSetting reply.
    ''' </summary>
    Public Property IPFaxT38() As String

    Public Sub New()
        TypeInfo = TypeInfo_None
        SipFax = New CSipFax
        CompressMono = CompressMono_Mh
        ' Color compression starts as an empty string, which matches none of the CompressColor_
        ' constants; mono compression starts at Mh.
        CompressColor = ""
        IPAddressFax = New CIPAddressFax
        IPFaxT38 = ""
    End Sub
    Public Function Copy() As CNetworkFaxSetting
        Dim target As New CNetworkFaxSetting
        With target
            .TypeInfo = Me.TypeInfo
            .SipFax = Me.SipFax.Copy
            .CompressMono = Me.CompressMono
            .CompressColor = Me.CompressColor
            .IPAddressFax = Me.IPAddressFax.Copy
            .IPFaxT38 = Me.IPFaxT38
        End With
        Return target
    End Function
    ''' <summary>
    ''' The argument must not be Nothing. Nested blocks are compared by their own Equals, strings
    ''' ordinally, and the method stops at the first difference.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean
        With objInfo
            If Not Me.TypeInfo.Equals(.TypeInfo) Then
                Return False
            End If
            If Not Me.SipFax.Equals(.SipFax) Then
                Return False
            End If
            If Not Me.CompressMono.Equals(.CompressMono) Then
                Return False
            End If
            If Not Me.CompressColor.Equals(.CompressColor) Then
                Return False
            End If
            If Not Me.IPAddressFax.Equals(.IPAddressFax) Then
                Return False
            End If
            ' The shared String.Equals treats two Nothing values as equal and does not throw,
            ' whereas the instance Equals calls used for the other strings raise
            ' NullReferenceException when this object's string is Nothing.
            If Not String.Equals(Me.IPFaxT38, .IPFaxT38) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' XmlIgnore keeps these derived flags out of the XML, so only TypeInfo is stored. A TypeInfo
    ''' that holds a string outside the three constants, such as "Foo", makes all three properties
    ''' False.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property IsFaxTypeSipFax() As Boolean
        Get
            If Me.TypeInfo = TypeInfo_SipFax Then
                Return True
            End If
            Return False
        End Get
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property IsFaxTypeIPAddressFax() As Boolean
        Get
            If Me.TypeInfo = TypeInfo_IPAddressFax Then
                Return True
            End If
            Return False
        End Get
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property IsFaxTypeNone() As Boolean
        Get
            If Me.TypeInfo = TypeInfo_None Then
                Return True
            End If
            Return False
        End Get
    End Property
End Class
End Namespace
