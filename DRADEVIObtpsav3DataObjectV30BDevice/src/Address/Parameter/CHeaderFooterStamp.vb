' Describes a header/footer stamp setting. It holds an on/off state, an ID, a first-page-only
' flag, a color and a character size as strings. It also holds distribution-number and date/time
' info objects and one CHeaderFooter each for the header and the footer. Enable stores the text
' "On" or "Off", and IsEnable gives a Boolean view of it that XML serialization skips. Copy and
' Equals cover the same nine properties and hand the nested objects to their own Copy and Equals,
' so a new property must be added to both.
Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Same namespace as the other parameter types here, so these objects serialize into one shared
    ''' XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CHeaderFooterStamp
        ''' <summary>
        ''' Raw text, serialized as it is. IsEnable reads it as true only when it equals
        ''' ComOnOffEnabledOn.
        ''' </summary>
        Private myEnable As String = ""
        Private myHeaderFooterID As String = ""
        ''' <summary>
        ''' Stored as free text; nothing in this class checks or interprets it.
        ''' </summary>
        Private myOnly1stPage As String = ""
        Private myColor As String = ""
        ''' <summary>
        ''' Meant to hold one of the ComCharacterSize constants, but the setter accepts any string.
        ''' </summary>
        Private myCharacterSize As String = ""
        Private myDistributionNumberInf As New CDistributionNumberInf
        Private myDateTimeInf As New CDateTimeInf
        ''' <summary>
        ''' Header and footer start as separate instances, so editing one does not change the other
        ''' unless a caller assigns the same object to both.
        ''' </summary>
        Private myHeader As New CHeaderFooter
        Private myFooter As New CHeaderFooter

        ' Constant
        ' ON/OFF /有効/無効
        Public Const ComOnOffEnabledOff As String = "Off"
        ''' <summary>
        ''' Exact values for Enable, used by IsEnable and SetDefault.
        ''' </summary>
        Public Const ComOnOffEnabledOn As String = "On"
        ' 文字サイズ
        Public Const ComCharacterSizePoint6 As String = "Point6"
        Public Const ComCharacterSizePoint8 As String = "Point8"
        Public Const ComCharacterSizePoint10 As String = "Point10"
        Public Const ComCharacterSizePoint12 As String = "Point12"
        Public Const ComCharacterSizePoint14 As String = "Point14"
        Public Const ComCharacterSizePoint18 As String = "Point18"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property HeaderFooterID() As String
            Get
                Return myHeaderFooterID
            End Get
            Set(ByVal Value As String)
                myHeaderFooterID = Value
            End Set
        End Property
        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal Value As String)
                myOnly1stPage = Value
            End Set
        End Property
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property
        Public Property CharacterSize() As String
            Get
                Return myCharacterSize
            End Get
            Set(ByVal Value As String)
                myCharacterSize = Value
            End Set
        End Property
        Public Property DistributionNumberInf() As CDistributionNumberInf
            Get
                Return myDistributionNumberInf
            End Get
            Set(ByVal Value As CDistributionNumberInf)
                myDistributionNumberInf = Value
            End Set
        End Property
        Public Property DateTimeInf() As CDateTimeInf
            Get
                Return myDateTimeInf
            End Get
            Set(ByVal Value As CDateTimeInf)
                myDateTimeInf = Value
            End Set
        End Property
        Public Property Header() As CHeaderFooter
            Get
                Return myHeader
            End Get
            Set(ByVal Value As CHeaderFooter)
                myHeader = Value
            End Set
        End Property
        Public Property Footer() As CHeaderFooter
            Get
                Return myFooter
            End Get
            Set(ByVal Value As CHeaderFooter)
                myFooter = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CHeaderFooterStamp
            ' Strings are copied directly. The info objects and both CHeaderFooter parts are
            ' copied through their own Copy.
            Dim [myClass] As New CHeaderFooterStamp
            With [myClass]
                .Enable = Enable
                .HeaderFooterID = HeaderFooterID
                .Only1stPage = Only1stPage
                .Color = Color
                .CharacterSize = CharacterSize
                .DistributionNumberInf = DistributionNumberInf.Copy
                .DateTimeInf = DateTimeInf.Copy
                .Header = Header.Copy
                .Footer = Footer.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CHeaderFooterStamp) As Boolean
            ' objInfo must not be Nothing. The comparison returns False at the first differing
            ' property.
            Dim obj As CHeaderFooterStamp = objInfo

            ' Enable is compared as raw text. So "on" and "On" differ here, and IsEnable also
            ' gives False for "on".
            If Enable.Equals(obj.Enable) = False Then Return False
            If HeaderFooterID.Equals(obj.HeaderFooterID) = False Then Return False
            If Only1stPage.Equals(obj.Only1stPage) = False Then Return False
            If Color.Equals(obj.Color) = False Then Return False
            If CharacterSize.Equals(obj.CharacterSize) = False Then Return False
            If DistributionNumberInf.Equals(obj.DistributionNumberInf) = False Then Return False
            If DateTimeInf.Equals(obj.DateTimeInf) = False Then Return False
            ' Header and Footer use CHeaderFooter.Equals, which compares its six parts in turn.
            If Header.Equals(obj.Header) = False Then Return False
            If Footer.Equals(obj.Footer) = False Then Return False

            Return True
        End Function
        ''' <summary>
        ''' Excluded from XML so that only the string Enable is written; otherwise the same state
        ''' would appear twice in the serialized data.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any value other than ComOnOffEnabledOn yields False, including the empty string
                ' a new instance starts with.
                Select Case myEnable
                    Case ComOnOffEnabledOn
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' Writing stores only "On" or "Off". Reading IsEnable and writing it back
                ' therefore turns other text, such as "", into "Off".
                If Value = False Then
                    myEnable = ComOnOffEnabledOff
                Else
                    myEnable = ComOnOffEnabledOn
                End If
            End Set
        End Property
        ''' <summary>
        ''' Resets only Enable to "Off". The ID, flags, color, size, info objects, header and footer
        ''' keep their values.
        ''' </summary>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub
    End Class
End Namespace
