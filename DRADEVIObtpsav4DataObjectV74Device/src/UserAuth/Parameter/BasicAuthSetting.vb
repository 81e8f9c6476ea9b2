' Holds server-down limit settings as five limit values kept as numeric text, each defaulting to
' "0", plus five Boolean switches with matching names. XmlSerializer writes the class as
' ServerDownLimitSettingInfo. Only the five text values go into the XML, because every switch
' carries XmlIgnore. Copy and Equals also work on the text values alone, so a copy's switches
' start False and the switches never affect a comparison.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlTypeAttribute(TypeName:="ServerDownLimitSettingInfo")> _
    Public Class CServerDownLimitSettingInfo

#Region " Constant "
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
#End Region

        ''' <summary>
        ''' Limits stay as text so they round-trip through XML exactly as written. Nothing here
        ''' parses or range-checks them, so a value such as "abc" is stored and compared like any
        ''' other.
        ''' </summary>
        Private myPrintLimit As String = "0"                        '数値（string型）   合計値印字制限
        Private myPrintLimitColor As String = "0"                    '数値（string型）  カラー値印字制限
        Private myPrintLimitMonochrome As String = "0"             '数値（string型）   モノクロ値印字制限
        Private myBoxLimit As String = "0"                          '数値（string型）    ボックス印字制限
        Private myCollectionLimit As String = "0"                   '数値（string型）   外部サーバー印字制限值
        ''' <summary>
        ''' These flags have no initializer, so they start False. They are not serialized, so they
        ''' hold only what the running program sets after loading.
        ''' </summary>
        Private myblnPrintLimit As Boolean
        Private myblnPrintLimitColor As Boolean
        Private myblnPrintLimitMonochrome As Boolean
        Private myblnBoxLimit As Boolean
        Private myblnCollectionLimit As Boolean

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Builds a new instance through the property setters and copies only the five text limits.
        ''' Sharing the strings is harmless because strings are immutable. The five is-flags are not
        ''' carried over and stay False on the result.
        ''' </summary>
        Public Function Copy() As CServerDownLimitSettingInfo
            Dim objInfo As New CServerDownLimitSettingInfo
            With objInfo
                .PrintLimit = PrintLimit
                .PrintLimitColor = PrintLimitColor
                .PrintLimitMonochrome = PrintLimitMonochrome
                .BoxLimit = BoxLimit
                .CollectionLimit = CollectionLimit
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the five limits with ordinal String.Equals in a fixed order and returns at the
        ''' first mismatch, so "0" and "00" count as different. objInfo must not be Nothing, and no
        ''' limit on this instance may be Nothing, or the call throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerDownLimitSettingInfo) As Boolean
            With objInfo
                If Not Me.PrintLimit.Equals(.PrintLimit) Then Return False
                If Not Me.PrintLimitColor.Equals(.PrintLimitColor) Then Return False
                If Not Me.PrintLimitMonochrome.Equals(.PrintLimitMonochrome) Then Return False
                If Not Me.BoxLimit.Equals(.BoxLimit) Then Return False
                If Not Me.CollectionLimit.Equals(.CollectionLimit) Then Return False
            End With
            Return True
        End Function
        Public Property PrintLimit() As String
            Get
                Return myPrintLimit
            End Get
            Set(ByVal Value As String)
                myPrintLimit = Value
            End Set
        End Property

        Public Property PrintLimitColor() As String
            Get
                Return myPrintLimitColor
            End Get
            Set(ByVal Value As String)
                myPrintLimitColor = Value
            End Set
        End Property

        Public Property PrintLimitMonochrome() As String
            Get
                Return myPrintLimitMonochrome
            End Get
            Set(ByVal Value As String)
                myPrintLimitMonochrome = Value
            End Set
        End Property

        Public Property BoxLimit() As String
            Get
                Return myBoxLimit
            End Get
            Set(ByVal Value As String)
                myBoxLimit = Value
            End Set
        End Property

        Public Property CollectionLimit() As String
            Get
                Return myCollectionLimit
            End Get
            Set(ByVal Value As String)
                myCollectionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this switch, and each of the four below it, out of the serialized form,
        ''' so a save and reload brings them back as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property isPrintLimit() As Boolean
            Get
                Return myblnPrintLimit
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimit = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isPrintLimitColor() As Boolean
            Get
                Return myblnPrintLimitColor
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitColor = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property isPrintLimitMonochrome() As Boolean
            Get
                Return myblnPrintLimitMonochrome
            End Get
            Set(ByVal value As Boolean)
                myblnPrintLimitMonochrome = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property isBoxLimit() As Boolean
            Get
                Return myblnBoxLimit
            End Get
            Set(ByVal value As Boolean)
                myblnBoxLimit = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property isCollectionLimit() As Boolean
            Get
                Return myblnCollectionLimit
            End Get
            Set(ByVal value As Boolean)
                myblnCollectionLimit = value
            End Set
        End Property


    End Class
End Namespace

