' Holds a network fax setting as three serializable values: a type string, a nested CSipFax, and a
' mono compression string. Public constants list the recognised values for the two strings. Copy
' builds a new instance field by field, taking SipFax through its own Copy. Equals compares the
' same three values in order and stops at the first difference. The IsFaxType properties test the
' type string against the constants and are excluded from XML, so only the string form is
' serialized.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNetworkFaxSetting

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Fax type information parameter values
        ''' </summary>
        Public Const TypeInfo_SipFax As String = "SipFax"
        Public Const TypeInfo_IPAddressFax As String = "IPAddressFax"
        Public Const TypeInfo_None As String = "None"

        ''' <summary>
        ''' Compression constants; within this class only the default of myCompressMono uses them,
        ''' and the CompressMono setter does not check values against them.
        ''' </summary>
        Public Const CompressMono_Mh As String = "Mh"
        Public Const CompressMono_Mr As String = "Mr"
        Public Const CompressMono_Mmr As String = "Mmr"

        ''' <summary>
        ''' The defaults give a new instance type None, a fresh CSipFax and Mh compression. Equals
        ''' and Copy can therefore call into every field until a setter assigns Nothing.
        ''' </summary>
        Private myTypeInfo As String = TypeInfo_None
        Private mySipFax As CSipFax = New CSipFax
        Private myCompressMono As String = CompressMono_Mh

        ''' <summary>Fax type information</summary>
        Public Property TypeInfo() As String
            Get
                Return myTypeInfo
            End Get
            Set(ByVal value As String)
                myTypeInfo = value
            End Set
        End Property
        ''' <summary>SipFax</summary>
        Public Property SipFax() As CSipFax
            Get
                Return mySipFax
            End Get
            Set(ByVal value As CSipFax)
                mySipFax = value
            End Set
        End Property
        ''' <summary>Compress Mono</summary>
        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CNetworkFaxSetting</returns>
        Public Function Copy() As CNetworkFaxSetting
            Dim newInstance As CNetworkFaxSetting = New CNetworkFaxSetting
            With newInstance
                .TypeInfo = Me.TypeInfo
                ' Takes the result of SipFax.Copy instead of assigning this instance's CSipFax
                ' reference to the new instance.
                .SipFax = Me.SipFax.Copy
                .CompressMono = Me.CompressMono
            End With
            Return newInstance
        End Function

        ''' <summary>
        ''' Compare two Parameter object.
        ''' </summary>
        ''' <param name="objInfo">Parameters to compare</param>
        ''' <returns>True: if the two parameters are same, FALSE when parameters are not</returns>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean
            ' objInfo must not be Nothing, because the With block reads its members directly. The
            ' string checks use String.Equals, which is ordinal and case-sensitive, so "none" does
            ' not equal "None".
            With objInfo
                If Not myTypeInfo.Equals(.TypeInfo) Then
                    Return False
                End If
                ' Delegates to CSipFax.Equals with the other instance's SipFax, so this result
                ' depends on how that class compares.
                If Not mySipFax.Equals(.SipFax) Then
                    Return False
                End If
                If Not myCompressMono.Equals(.CompressMono) Then
                    Return False
                End If

            End With
            Return True
        End Function

#Region "Compare"
        ''' <summary>Fax type is SipFax</summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeSipFax() As Boolean
            Get
                ' Exact, case-sensitive match of the stored type; for example a stored "sipfax"
                ' gives False.
                Return CBool(myTypeInfo = TypeInfo_SipFax)
            End Get
        End Property

        ''' <summary>Fax type is IPAddressFax</summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
         Public ReadOnly Property IsFaxTypeIPAddressFax() As Boolean
            Get
                Return CBool(myTypeInfo = TypeInfo_IPAddressFax)
            End Get
        End Property

        ''' <summary>Fax type is none</summary>
        <Global.System.Xml.Serialization.XmlIgnore()> _
         Public ReadOnly Property IsFaxTypeNone() As Boolean
            Get
                Return CBool(myTypeInfo = TypeInfo_None)
            End Get
        End Property
#End Region
#End Region

    End Class
End Namespace
