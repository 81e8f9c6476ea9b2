' Models one paper tray as five string settings (TrayID, Type, Name, Wide and MediaType) plus two
' nested objects, a CTrayUnitPaperSize and a CCommonPaperCurrentLevel. The constructor sets the
' strings to empty values and creates both nested objects, so Copy and Equals can call into them
' straight away. Copy builds a new tray and takes the nested objects through their own Copy
' methods instead of sharing them. Equals walks the same seven values in a fixed order and stops
' at the first mismatch. XmlType makes XmlSerializer use the type name Tray.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CTray】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Tray")> _
    Public Class CTray
        Private myTrayID As String
        Private myType As String
        Private myName As String
        ''' <summary>
        ''' This field is owned by the tray and replaced wholesale by the PaperSize setter; Copy and
        ''' Equals both call into it, so it is expected to hold an object.
        ''' </summary>
        Private myPaperSize As CTrayUnitPaperSize
        Private myWide As String
        Private myMediaType As String
        Private myCurrentLevel As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonPaperCurrentLevel

        ''' <summary>
        ''' These are candidate values for Type, but nothing in this class checks Type against them,
        ''' so any string is kept as given.
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"

        Public Sub New()

            myTrayID = ""
            myType = ""
            myName = ""
            ' Both nested objects are created here, so a fresh tray can be copied or compared
            ' before anything is assigned to it.
            myPaperSize = New CTrayUnitPaperSize()
            myWide = ""
            myMediaType = ""
            ' A new CCommonPaperCurrentLevel is created for each tray, so two trays built with New
            ' never share a level object.
            myCurrentLevel = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonPaperCurrentLevel()

        End Sub

#Region "TrayID"
        ''' <summary>
        ''' トレイID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property
#End Region

#Region "Type"
        ''' <summary>
        ''' トレイ種類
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
#End Region

#Region "Name"
        ''' <summary>
        ''' ユーザー定義名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
#End Region

#Region "PaperSize"
        ''' <summary>
        ''' 用紙サイズ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                ' The setter stores the caller's instance as is, so the caller and the tray share
                ' that object until Copy is used.
                myPaperSize = Value
            End Set
        End Property
#End Region

#Region "Wide"
        ''' <summary>
        ''' 定形外設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property
#End Region

#Region "MediaType"
        ''' <summary>
        ''' メディア種類
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property
#End Region

#Region "CurrentLevel"
        ''' <summary>
        ''' 現在のレベル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CCommonPaperCurrentLevel)
                ' Like PaperSize, the assigned level object is shared with the caller rather than
                ' duplicated.
                myCurrentLevel = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.トレイクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray
            Dim [myClass] As New CTray
            With [myClass]
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                ' PaperSize and CurrentLevel go through their Copy methods, so the new tray does
                ' not hold the same nested instances as this one; the strings are immutable and
                ' are assigned directly.
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
            ' objInfo must not be Nothing, and this tray's strings and nested objects must be set;
            ' a Nothing string on objInfo only makes the comparison False.
            With objInfo
                ' String fields compare ordinally and case-sensitively: TrayID "1" against "01" is
                ' False, and the later fields are not checked.
                If Not Me.TrayID.Equals(.TrayID) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' CTrayUnitPaperSize's typed Equals compares SizeCode, Dimension and
                ' FeedDirection, so trays match only when their paper sizes match in all three.
                If Not Me.PaperSize.Equals(.PaperSize) Then Return False
                If Not Me.Wide.Equals(.Wide) Then Return False
                If Not Me.MediaType.Equals(.MediaType) Then Return False
                ' The level is compared through CCommonPaperCurrentLevel's Equals, and this is the
                ' last check before the trays count as equal.
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
