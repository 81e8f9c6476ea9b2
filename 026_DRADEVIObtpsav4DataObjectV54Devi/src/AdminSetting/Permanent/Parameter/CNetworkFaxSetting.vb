' Holds the network fax settings as plain strings plus two nested setting objects, with the fax
' kind chosen by a type string and the whole object serialized with XmlSerializer. The constructor
' fills every field so that Copy and Equals can dereference them without checks. Copy builds a new
' instance and asks each nested object for its own Copy. Equals compares the type, the two
' compression strings and both nested objects, returning False at the first difference. The three
' IsFaxType properties read only the type string and are left out of the XML, so only the string
' itself is stored.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Network Fax Setting情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxSetting
        ''' <summary>
        ''' The type is serialized as an element named Type because of the XmlElement attribute on
        ''' TypeInfo; it normally holds one of the TypeInfo_ constants, but the setter accepts and
        ''' stores any string.
        ''' </summary>
        Private myTypeInfo As String
        Private mySipFax As CSipFax
        Private myCompressMono As String
        Private myCompressColor As String
        Private myIPAddressFax As CIPAddressFax

        ''' <summary>
        ''' These constants are the values the class compares against; no setter checks incoming
        ''' values against them.
        ''' </summary>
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
        ''' ネットワーク設定情報の設定を行います
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Type")> _
        Public Property TypeInfo() As String
            Get
                Return myTypeInfo
            End Get
            Set(ByVal Value As String)
                myTypeInfo = Value
            End Set
        End Property


        ''' <summary>
        ''' SipFaxプロパティ
        ''' </summary>
        ''' <value>SipFax情報</value>
        ''' <returns>SipFax情報</returns>
        ''' <remarks>SipFax情報を取得します。</remarks>
        Public Property SipFax() As CSipFax
            Get
                Return Me.mySipFax
            End Get
            Set(ByVal Value As CSipFax)
                Me.mySipFax = Value
            End Set
        End Property

        ''' <summary>
        ''' CompressMonoプロパティ
        ''' </summary>
        ''' <value>CompressMono情報</value>
        ''' <returns>CompressMono情報</returns>
        ''' <remarks>CompressMono情報を取得します。</remarks>
        Public Property CompressMono() As String
            Get
                Return Me.myCompressMono
            End Get
            Set(ByVal Value As String)
                Me.myCompressMono = Value
            End Set
        End Property

        ''' <summary>
        ''' CompressColorプロパティ
        ''' </summary>
        ''' <value>CompressColor情報</value>
        ''' <returns>CompressColor情報</returns>
        ''' <remarks>CompressColor情報を取得します。</remarks>
        Public Property CompressColor() As String
            Get
                Return Me.myCompressColor
            End Get
            Set(ByVal Value As String)
                Me.myCompressColor = Value
            End Set
        End Property

        ''' <summary>
        ''' IPAddressFaxプロパティ
        ''' </summary>
        ''' <value>IPAddressFax情報</value>
        ''' <returns>IPAddressFax情報</returns>
        ''' <remarks>IPAddressFax情報を取得します。</remarks>
        Public Property IPAddressFax() As CIPAddressFax
            Get
                Return Me.myIPAddressFax
            End Get
            Set(ByVal Value As CIPAddressFax)
                Me.myIPAddressFax = Value
            End Set
        End Property
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Fields are assigned directly here, not through the properties. TypeInfo starts as
            ' None, so IsFaxTypeNone is True on a fresh object.
            Me.myTypeInfo = TypeInfo_None
            ' Both nested objects are created up front, so Copy and Equals never meet Nothing on a
            ' new instance; assigning Nothing to SipFax or IPAddressFax later makes those calls
            ' throw NullReferenceException.
            Me.mySipFax = New CSipFax
            Me.myCompressMono = CompressMono_Mh
            ' CompressColor starts as an empty string, which is none of the CompressColor_
            ' constants, while CompressMono starts as Mh.
            Me.myCompressColor = ""
            Me.myIPAddressFax = New CIPAddressFax
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxSetting
            Dim objNetworkFaxSetting As New CNetworkFaxSetting

            With objNetworkFaxSetting

                .TypeInfo = Me.TypeInfo
                ' Nested objects are copied through their own Copy methods, so the result does not
                ' share those instances with this one; the strings are immutable and are assigned
                ' as they are.
                .SipFax = Me.SipFax.Copy
                .CompressMono = Me.CompressMono
                .CompressColor = Me.CompressColor
                .IPAddressFax = Me.IPAddressFax.Copy

            End With

            Copy = objNetworkFaxSetting
            ' Clearing the local variable does not affect the result, because the function return
            ' value already holds the reference.
            objNetworkFaxSetting = Nothing
        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxSetting) As Boolean
            ' objInfo must not be Nothing, since every check reads a member of it. Strings are
            ' compared with String.Equals, which is ordinal and case-sensitive, so Mh and MH are
            ' unequal.
            With objInfo

                ' Each string on the left must be non-Nothing, or the call throws
                ' NullReferenceException instead of returning False.
                If Not Me.TypeInfo.Equals(.TypeInfo) Then Return False
                ' Nested objects are compared by their own Equals; the checks stop at the first
                ' mismatch, so later members are not evaluated.
                If Not Me.SipFax.Equals(.SipFax) Then Return False
                If Not Me.CompressMono.Equals(.CompressMono) Then Return False
                If Not Me.CompressColor.Equals(.CompressColor) Then Return False
                If Not Me.IPAddressFax.Equals(.IPAddressFax) Then Return False

            End With

            ' Reached only when all five members matched.
            Equals = True
        End Function

        ''' <summary>
        ''' Derived from TypeInfo and marked XmlIgnore, so it is read-only and never written to or
        ''' read from XML.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeSipFax() As Boolean
            Get
                ' VB's = operator treats Nothing like an empty string, so an unset type gives
                ' False here rather than an exception. For a type of Other, all three IsFaxType
                ' properties return False.
                If Me.myTypeInfo = TypeInfo_SipFax Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeIPAddressFax() As Boolean
            Get
                ' Same test as IsFaxTypeSipFax against a different constant, so at most one of the
                ' three properties is True at a time.
                If Me.myTypeInfo = TypeInfo_IPAddressFax Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public ReadOnly Property IsFaxTypeNone() As Boolean
            Get
                ' True only for the exact stored value None, which is also what the constructor
                ' sets.
                If Me.myTypeInfo = TypeInfo_None Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
End Namespace
