' Holds the settings of one paper tray: five strings and three nested objects for paper size,
' remaining level and custom paper data. The constructor fills every string with an empty string
' and creates each nested object. Copy and Equals depend on that, since they call members on all
' of these fields without checking for Nothing. Copy builds its result by handing each nested
' object to its own Copy. Equals walks the same fields in declaration order and stops at the first
' difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' XmlType names the serialized type Tray rather than CTray.
    ''' </summary>
    <XmlType(TypeName:="Tray")> Public Class CTray
        Inherits System.Object

        Private myTrayID As String
        Private myType As String
        Private myName As String
        Private myPaperSize As CTrayUnitPaperSize
        Private myWide As String
        Private myMediaType As String
        Private myCurrentLevel As CCommonPaperCurrentLevel
        Private myCustomPaperData As CCustomPaperData

        '[R/W]TrayID
        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal value As String)
                Me.myTrayID = value
            End Set
        End Property

        '[R/W]Type
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>
        ''' These constants, with the one just above, are the values named for Type. The Type setter
        ''' still stores any string as given, and Equals compares it with exact case.
        ''' </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        '[R/W]Name
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return Me.myPaperSize
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                Me.myPaperSize = value
            End Set
        End Property

        '[R/W]幅
        Public Property Wide() As String
            Get
                Return Me.myWide
            End Get
            Set(ByVal value As String)
                Me.myWide = value
            End Set
        End Property

        '[R/W]MediaType
        Public Property MediaType() As String
            Get
                Return Me.myMediaType
            End Get
            Set(ByVal value As String)
                Me.myMediaType = value
            End Set
        End Property

        '[R/W]残量
        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return Me.myCurrentLevel
            End Get
            Set(ByVal value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = value
            End Set
        End Property
        '[R/W]CustomPaperData
        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return Me.myCustomPaperData
            End Get
            Set(ByVal value As CCustomPaperData)
                Me.myCustomPaperData = value
            End Set
        End Property

        ''' <summary>
        ''' Starting from empty strings rather than Nothing lets Equals call String.Equals on every
        ''' string field of a fresh instance.
        ''' </summary>
        Public Sub New()
            myTrayID = ""
            myType = ""
            myName = ""
            myPaperSize = New CTrayUnitPaperSize()
            myWide = ""
            myMediaType = ""
            myCurrentLevel = New CCommonPaperCurrentLevel()
            myCustomPaperData = New CCustomPaperData()

        End Sub

        ''' <summary>本クラスのインスタンスのコピーを返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray

            Dim objNewInstance As New CTray
            With objNewInstance
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                ' Each nested object is replaced by what its own Copy returns instead of sharing
                ' the source's reference. CTrayUnitPaperSize.Copy builds a new instance, so
                ' editing the copy's paper size leaves this tray unchanged.
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide

                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy()
                .CustomPaperData = Me.CustomPaperData.Copy()
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean

            With objInfo
                ' String.Equals is ordinal and case-sensitive, so a TrayID of "T1" against "t1"
                ' returns False here without comparing any later field.
                If Not Me.TrayID.Equals(.TrayID) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' Because the argument is typed CTrayUnitPaperSize, this call picks that class's
                ' typed Equals overload, which compares size code, dimension and feed direction.
                If Not Me.PaperSize.Equals(.PaperSize) Then Return False
                If Not Me.Wide.Equals(.Wide) Then Return False
                If Not Me.MediaType.Equals(.MediaType) Then Return False
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then Return False
                If Not Me.CustomPaperData.Equals(.CustomPaperData) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
