' Holds three collections, ControllerDetailList, ReportPrintList and PdlInfoList, for XML
' serialization under the namespace set on the class. The constructor gives each slot an empty
' collection. Copy builds a new holder from each collection's own Copy, and Equals compares the
' three in that order, stopping at the first mismatch. Both methods expect every slot to be
' non-Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' When serialized, this type belongs to the DataObjectV65.Device.AdminSetting.DetailInfo XML
    ''' namespace, so documents read back must use that namespace for the type to match.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

#Region "Propertyに対応する変数宣言"

        ''' <summary>ControllerDetailList情報</summary>
        ''' <remarks></remarks>
        Private myControllerDetailList As CControllerDetailCollection

        ''' <summary>ReportPrintList情報</summary>
        ''' <remarks></remarks>
        Private myReportPrintList As CReportPrintCollection

        ''' <summary>PdlInfoList情報</summary>
        ''' <remarks></remarks>
        Private myPdlInfoList As CPdlInfoCollection

#End Region

#Region "Propertyの宣言"
        ''' <summary>
        ''' ControllerDetailList情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Set(ByVal Value As CControllerDetailCollection)
                ' Stores the caller's reference as given, with no check; a Nothing assigned here
                ' makes Copy and Equals throw a NullReferenceException later.
                myControllerDetailList = Value
            End Set
            Get
                Return myControllerDetailList
            End Get
        End Property

        ''' <summary>
        ''' ReportPrintList情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReportPrintList() As CReportPrintCollection
            Set(ByVal Value As CReportPrintCollection)
                myReportPrintList = Value
            End Set
            Get
                Return myReportPrintList
            End Get
        End Property

        ''' <summary>
        ''' PdlInfoList情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlInfoList() As CPdlInfoCollection
            Set(ByVal Value As CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
            Get
                Return myPdlInfoList
            End Get
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' CControllerInfListのインスタンスを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting each slot with an empty collection lets Copy and Equals dereference all
            ' three properties on a freshly built instance.
            myControllerDetailList = New CControllerDetailCollection
            myReportPrintList = New CReportPrintCollection
            myPdlInfoList = New CPdlInfoCollection
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns>コピーによって作成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfList


            ' The new holder's empty collections are replaced at once by copies, so the result
            ' holds none of Me's collection references.
            Dim objInfo As New CControllerInfList()
            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 一致比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:一致、False:不一致)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean

            ' objInfo must not be Nothing. Each check uses the collection type's own Equals, in
            ' the order detail, report print, PDL, and the first False skips the rest.
            With objInfo
                If Me.ControllerDetailList.Equals(.ControllerDetailList) = False Then
                    Return False
                End If

                If Me.ReportPrintList.Equals(.ReportPrintList) = False Then
                    Return False
                End If

                If Me.PdlInfoList.Equals(.PdlInfoList) = False Then
                    Return False
                End If

            End With
            Return True

        End Function

    End Class

End Namespace
