' Groups three collections (controller details, report/list print entries and PDL information)
' into one unit that XmlSerializer maps into the DataObjectV69.Device.AdminSetting.DetailInfo
' namespace. Each backing field starts as a new empty collection, so the getters return an object
' unless a setter has assigned Nothing. Copy and Equals walk the three collections in the same
' order and defer to each collection type's own Copy and Equals, so what counts as a copy or a
' match is decided there.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter


Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' ControllerInfList
    ''' </summary>
    ''' <remarks>機能私書箱 設計書</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList

        ''' <summary>コントローラー詳細一覧</summary>
        Private myControllerDetailList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection
        ''' <summary>レポート/リスト印字一覧</summary>
        Private myReportPrintList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection
        ''' <summary>PDL情報一覧</summary>
        Private myPdlInfoList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection

        ''' <summary>コントローラー詳細一覧</summary>
        Public Property ControllerDetailList() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection
            Get
                ' Returns the stored reference itself, so changes made through it alter this
                ' instance's collection.
                Return Me.myControllerDetailList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CControllerDetailCollection)
                ' Replaces the collection outright, even with Nothing, after which Copy or Equals
                ' on this instance raises NullReferenceException.
                Me.myControllerDetailList = value
            End Set
        End Property
        ''' <summary>レポート/リスト印字一覧</summary>
        Public Property ReportPrintList() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection
            Get
                Return Me.myReportPrintList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CReportPrintCollection)
                Me.myReportPrintList = value
            End Set
        End Property
        ''' <summary>PDL情報一覧</summary>
        Public Property PdlInfoList() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection
            Get
                Return Me.myPdlInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DetailInfo.Parameter.CPdlInfoCollection)
                Me.myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコンテンツコピー
        ''' </summary>
        Public Function Copy() As CControllerInfList
            ' Built with the parameterless constructor, so its three fresh empty collections are
            ' replaced at once by the copies below.
            Dim objP As New CControllerInfList
            With objP
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With
            Return objP
        End Function

        ''' <summary>
        ''' コンテンツのすべて = 演算子比較
        ''' </summary>
        ''' <param name="objInfo">比較オブジェクト</param>
        ''' <returns>True=すべて一致
        '''          False=一部不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' A Nothing argument raises NullReferenceException at the first member access rather
            ' than returning False. Being Overloads rather than Overrides, this is chosen only
            ' when the argument is typed CControllerInfList; a call through Object uses
            ' Object.Equals.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then Return False
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then Return False
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then Return False
            End With
            ' Reached only when all three collections match.
            Return True
        End Function

    End Class

End Namespace
