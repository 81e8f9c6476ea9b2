Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''  Class to hold the Network Fax Setting data.
    ''' </summary>
    Public Class CNetworkFaxSetting

#Region "Constant"

#Region "Constant for Type"

        ''' <summary>SipFax</summary>
        Public Const TypeInfo_SipFax As String = "SipFax"

        ''' <summary>IPAddressFax</summary>
        Public Const TypeInfo_IPAddressFax As String = "IPAddressFax"

        ''' <summary>None</summary>
        Public Const TypeInfo_None As String = "None"

#End Region

#Region "Constant for Compress Mono"
        ''' <summary>Mh</summary>
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>Mr</summary>
        Public Const CompressMono_Mr As String = "Mr"

        ''' <summary>MMR</summary>
        Public Const CompressMono_Mmr As String = "Mmr"

#End Region

#Region "Constant for Compress Color"
        ''' <summary>None</summary>
        Public Const CompressColor_None As String = "None"

        ''' <summary>Color</summary>
        Public Const CompressColor_JpegColor As String = "JpegColor"

        ''' <summary>Gray</summary>
        Public Const CompressColor_JpegGray As String = "JpegGray"

#End Region

#End Region

#Region "Private Member variable"
        Private myTypeInfo As String
        Private mySipFax As CSipFax
        Private myCompressMono As String
        Private myCompressColor As String
        Private myIPAddressFax As CIPAddressFax
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor of CNetworkFaxSetting Class
        ''' </summary>
        Public Sub New()
            ' set default for comparison required
            myTypeInfo = TypeInfo_None
            ' Copy and Equals also call into SipFax and IPAddressFax without checks, so these must
            ' never be Nothing.
            mySipFax = New CSipFax()
            ' Mono compression defaults to Mh.
            myCompressMono = CompressMono_Mh
            ' CompressColor starts as "", not CompressColor_None. A fresh instance therefore
            ' compares unequal to one whose CompressColor was set to "None".
            myCompressColor = ""
            myIPAddressFax = New CIPAddressFax()
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' Set/Get the Type
        ''' </summary>
        ''' <value>TypeInfo_SipFax/TypeInfo_IPAddressFax/TypeInfo_None</value>
        ''' <returns>TypeInfo_SipFax/TypeInfo_IPAddressFax/TypeInfo_None</returns>
        <XmlElement(ElementName:="Type")> _
        Public Property TypeInfo() As String
            Get
                ' Serialized under the element name Type. Meant to hold one of the TypeInfo_
                ' constants, but the setter accepts any string.
                Return (myTypeInfo)
            End Get
            Set(ByVal value As String)
                myTypeInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the CSipFax
        ''' </summary>
        ''' <value>CSipFax</value>
        ''' <returns>CSipFax</returns>
        Public Property SipFax() As CSipFax
            Get
                Return (mySipFax)
            End Get
            Set(ByVal value As CSipFax)
                mySipFax = value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the CompressMono
        ''' </summary>
        ''' <value>CompressMono_Mh/CompressMono_Mr/CompressMono_Mmr</value>
        ''' <returns>CompressMono_Mh/CompressMono_Mr/CompressMono_Mmr</returns>
        Public Property CompressMono() As String
            Get
                Return (myCompressMono)
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the CompressColor
        ''' </summary>
        ''' <value>CompressColor_None / CompressColor_JpegColor/CompressColor_JpegGray</value>
        ''' <returns>CompressColor_None / CompressColor_JpegColor/CompressColor_JpegGray</returns>
        Public Property CompressColor() As String
            Get
                Return (myCompressColor)
            End Get
            Set(ByVal value As String)
                myCompressColor = value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the CIPAddressFax
        ''' </summary>
        ''' <value>CIPAddressFax</value>
        ''' <returns>CIPAddressFax</returns>
        Public Property IPAddressFax() As CIPAddressFax
            Get
                Return (myIPAddressFax)
            End Get
            Set(ByVal value As CIPAddressFax)
                myIPAddressFax = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        '''  Copy this instance of CNetworkFaxSetting Class to new instance of CNetworkFaxSetting Class.
        ''' </summary>
        ''' <returns>New instance copy of this instance of CNetworkFaxSetting Class</returns>
        Public Function Copy() As CNetworkFaxSetting
            Dim objInfo As New CNetworkFaxSetting()

            With objInfo
                ' Strings are assigned directly. SipFax and IPAddressFax get their own copies, so
                ' editing the copy leaves this instance unchanged.
                .TypeInfo = Me.TypeInfo
                .SipFax = Me.SipFax.Copy()
                .CompressMono = Me.CompressMono
                .CompressColor = Me.CompressColor
                .IPAddressFax = Me.IPAddressFax.Copy()

            End With
            Return objInfo
        End Function

        ''' <summary>
        '''  Comparing this instance of CNetworkFaxSetting Class with parameter instance of CNetworkFaxSetting Class
        ''' </summary>
        ''' <param name="objInfo">Instance of CNetworkFaxSetting class for object to be compared with this instance</param>
        ''' <returns>True: contents of both instance are same. False: contents of both instance are different</returns> 
        Public Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean
            ' objInfo must not be Nothing. All five members are compared, including the
            ' sub-setting for the type not selected. Two settings of the same type can therefore
            ' differ only in an unused sub-setting.
            With objInfo
                If (Not Me.TypeInfo.Equals(.TypeInfo)) Then
                    Return (False)
                End If
                If (Not Me.SipFax.Equals(.SipFax)) Then
                    Return (False)
                End If
                If (Not Me.CompressMono.Equals(.CompressMono)) Then
                    Return (False)
                End If
                If (Not Me.CompressColor.Equals(.CompressColor)) Then
                    Return (False)
                End If
                If (Not Me.IPAddressFax.Equals(.IPAddressFax)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

#End Region

#Region "Custom Property"

        ''' <summary>
        ''' To check the TypeInfo/IsFaxTypeSipFax
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeSipFax() As Boolean
            Get
                ' Exact match against the constant. An unrecognised TypeInfo makes all three
                ' IsFaxType properties False. These properties are read-only and ignored by
                ' XmlSerializer.
                If (myTypeInfo = TypeInfo_SipFax) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
        End Property

        ''' <summary>
        ''' To check the TypeInfo/IsFaxTypeIPAddressFax
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeIPAddressFax() As Boolean
            Get
                If (myTypeInfo = TypeInfo_IPAddressFax) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
        End Property

        ''' <summary>
        ''' To check the TypeInfo/IsFaxTypeNone
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeNone() As Boolean
            Get
                ' TypeInfo_None and CompressColor_None share the text "None"; only TypeInfo is
                ' checked here.
                If (myTypeInfo = TypeInfo_None) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
        End Property

#End Region
    End Class

End Namespace
