' Records which card types are enabled, keeping each of the eight types as raw text so the XML
' serializer reads and writes the values unchanged. The Enable properties are XmlIgnore views over
' the same fields: on read they turn the text into a Boolean, and on set they write the On or Off
' constant back, so the text and Boolean views share one state. Copy and Equals walk the same
' eight fields in the same order. A new card type therefore needs a field, a constructor default,
' a text property, an Enable view, a Copy line and an Equals line.
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CEnableCardType】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("EnableCardType")> _
    Public Class CEnableCardType


        '黽撥型情報
        '---------------------------------------------------------------------------
#Region "定数-黽撥型情報"
        ''' <summary>オン</summary>
        Private Const Com_On As String = "On"

        ''' <summary>オフ</summary>
        Private Const Com_Off As String = "Off"

#End Region

#Region " 内部変数定義 "

        ''' <summary>FELICA</summary>
        Private myFelica As String
        ''' <summary>MIFARE</summary>
        Private myMifare As String
        '2769 2011/04/11 ADD start ---------------------------------------------------
        ' Description:モジュールの入れ替え
        ''' <summary>HID</summary>
        Private myHid As String
        ''' <summary>
        ''' These five follow the same pattern as Felica, Mifare and Hid: one string field per card
        ''' type, set empty by the constructor and exposed both as text and through an Enable view.
        ''' </summary>
        Private myMifarePid As String
        Private myLegicPid As String
        Private mySsfc As String
        Private myFcfGeneral As String
        Private myFcfCampus As String
        '2769 2011/04/11 ADD end -----------------------------------------------------

#End Region

        ''' <summary>
        ''' Every field starts as an empty string. Empty reads as disabled through the Enable views
        ''' and lets Equals call String.Equals without a Nothing check, but empty is not the same
        ''' text as Off.
        ''' </summary>
        Public Sub New()

            myFelica = ""
            myMifare = ""
            myHid = "" '2769 2011/04/11 ADD
            myMifarePid = ""
            myLegicPid = ""
            mySsfc = ""
            myFcfGeneral = ""
            myFcfCampus = ""

        End Sub

#Region "Felica"
        ''' <summary>
        ''' Felica
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Felica() As String
            Get
                ' This is the raw stored text and any value is accepted; only exactly "On" counts
                ' as enabled when read through EnableFelica.
                Return Me.myFelica
            End Get
            Set(ByVal Value As String)
                Me.myFelica = Value
            End Set
        End Property
#End Region

#Region "Mifare"
        ''' <summary>
        ''' Mifare
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mifare() As String
            Get
                Return Me.myMifare
            End Get
            Set(ByVal Value As String)
                Me.myMifare = Value
            End Set
        End Property
#End Region

#Region "Hid"
        '2769 2011/04/11 ADD start ---------------------------------------------------
        ' Description:モジュールの入れ替え
        ''' <summary>
        ''' Hid
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hid() As String
            Get
                Return Me.myHid
            End Get
            Set(ByVal Value As String)
                Me.myHid = Value
            End Set
        End Property
        '2769 2011/04/11 ADD end -----------------------------------------------------
#End Region

#Region "MifarePid"
        Public Property MifarePid() As String
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal Value As String)
                Me.myMifarePid = Value
            End Set
        End Property
#End Region

#Region "LegicPid"
        Public Property LegicPid() As String
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal Value As String)
                Me.myLegicPid = Value
            End Set
        End Property
#End Region

#Region "Ssfc"
        Public Property Ssfc() As String
            Get
                Return Me.mySsfc
            End Get
            Set(ByVal Value As String)
                Me.mySsfc = Value
            End Set
        End Property
#End Region

#Region "FcfGeneral"
        Public Property FcfGeneral() As String
            Get
                Return Me.myFcfGeneral
            End Get
            Set(ByVal Value As String)
                Me.myFcfGeneral = Value
            End Set
        End Property
#End Region

#Region "FcfCampus"
        Public Property FcfCampus() As String
            Get
                Return Me.myFcfCampus
            End Get
            Set(ByVal Value As String)
                Me.myFcfCampus = Value
            End Set
        End Property
#End Region

#Region "Enable"
        ' Each card type reads as enabled when its text is exactly "On"; the setters write "On" or "Off".
        <XmlIgnore()> _
        Public Property EnableFelica() As Boolean
            Get
                ' Calling Equals on the constant rather than on the field means a Nothing field
                ' reads False instead of throwing. The match is ordinal and case-sensitive, so
                ' "on" or "ON" also read as disabled.
                Return Com_On.Equals(Me.myFelica)
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes "Off", not the empty default. A fresh instance has Felica
                ' "" and EnableFelica False; after EnableFelica = False the text is "Off", so
                ' Equals against another fresh instance returns False even though both report the
                ' type as disabled.
                Me.myFelica = If(value, Com_On, Com_Off)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the Boolean views out of the serialized XML, so only the text properties
        ''' such as Mifare are written and read. After reading, these views take their values from
        ''' that text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableMifare() As Boolean
            Get
                Return Com_On.Equals(Me.myMifare)
            End Get
            Set(ByVal value As Boolean)
                Me.myMifare = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableHid() As Boolean
            Get
                Return Com_On.Equals(Me.myHid)
            End Get
            Set(ByVal value As Boolean)
                Me.myHid = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableMifarePid() As Boolean
            Get
                Return Com_On.Equals(Me.myMifarePid)
            End Get
            Set(ByVal value As Boolean)
                Me.myMifarePid = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableLegicPid() As Boolean
            Get
                Return Com_On.Equals(Me.myLegicPid)
            End Get
            Set(ByVal value As Boolean)
                Me.myLegicPid = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableSsfc() As Boolean
            Get
                Return Com_On.Equals(Me.mySsfc)
            End Get
            Set(ByVal value As Boolean)
                Me.mySsfc = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableFcfGeneral() As Boolean
            Get
                Return Com_On.Equals(Me.myFcfGeneral)
            End Get
            Set(ByVal value As Boolean)
                Me.myFcfGeneral = If(value, Com_On, Com_Off)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableFcfCampus() As Boolean
            Get
                Return Com_On.Equals(Me.myFcfCampus)
            End Get
            Set(ByVal value As Boolean)
                Me.myFcfCampus = If(value, Com_On, Com_Off)
            End Set
        End Property

#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.黽撥型情報クラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableCardType
            ' Because strings are immutable, copying the eight references is enough: a later set
            ' on either instance changes only that instance.
            Dim [myClass] As New CEnableCardType
            With [myClass]
                .Felica = Me.Felica
                .Mifare = Me.Mifare
                .Hid = Me.Hid
                .MifarePid = Me.MifarePid
                .LegicPid = Me.LegicPid
                .Ssfc = Me.Ssfc
                .FcfGeneral = Me.FcfGeneral
                .FcfCampus = Me.FcfCampus
            End With
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEnableCardType) As Boolean
            ' Compares the raw text of all eight fields with ordinal, case-sensitive String.Equals
            ' and returns at the first mismatch, so "On" and "on" differ. objInfo and every field
            ' of this instance must not be Nothing, or the call throws. Overloads leaves
            ' Object.Equals(Object), and so collection lookup, on reference identity.
            With objInfo
                If Not Me.Felica.Equals(.Felica) Then Return False
                If Not Me.Mifare.Equals(.Mifare) Then Return False
                If Not Me.Hid.Equals(.Hid) Then Return False
                If Not Me.MifarePid.Equals(.MifarePid) Then Return False
                If Not Me.LegicPid.Equals(.LegicPid) Then Return False
                If Not Me.Ssfc.Equals(.Ssfc) Then Return False
                If Not Me.FcfGeneral.Equals(.FcfGeneral) Then Return False
                If Not Me.FcfCampus.Equals(.FcfCampus) Then Return False
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
