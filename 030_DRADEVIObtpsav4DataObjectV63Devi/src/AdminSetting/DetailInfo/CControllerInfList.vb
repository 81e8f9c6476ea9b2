' Groups three collections from the Parameter namespace (controller details, report print entries
' and PDL information) into one object serialized under the
' DataObjectV63.Device.AdminSetting.DetailInfo namespace. The constructor creates a new instance
' of each collection. Copy and Equals pass each step to the collection's own Copy and Equals, in
' the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Controller要素を定義したクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV63.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
#Region "プロパティ"
        ''' <summary>
        ''' ControllerDetail要素：C_Class_ControllerDetail
        ''' </summary>
        Private myControllerDetailList As Parameter.CControllerDetailCollection
        ''' <summary>
        ''' Each property swaps the whole collection reference. Setting one to Nothing makes Copy
        ''' and Equals throw a NullReferenceException when they reach it.
        ''' </summary>
        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal Value As Parameter.CControllerDetailCollection)
                myControllerDetailList = Value
            End Set
        End Property

        ''' <summary>
        ''' ReportPrint要素：C_Class_ReportPrint
        ''' </summary>
        Private myReportPrintList As Parameter.CReportPrintCollection
        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal Value As Parameter.CReportPrintCollection)
                myReportPrintList = Value
            End Set
        End Property

        ''' <summary>
        ''' PdlInfo要素：C_Class_PdlInfo
        ''' </summary>
        Private myPdlInfoList As Parameter.CPdlInfoCollection
        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal Value As Parameter.CPdlInfoCollection)
                myPdlInfoList = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' XmlSerializer calls this constructor before reading elements, so a collection whose
            ' element is absent from the XML keeps the instance created here.
            myControllerDetailList = New Parameter.CControllerDetailCollection
            myReportPrintList = New Parameter.CReportPrintCollection
            myPdlInfoList = New Parameter.CPdlInfoCollection
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCControllerInfListクラス</returns>
        Public Function Copy() As CControllerInfList
            ' The new object's own collections are replaced by whatever each collection's Copy
            ' returns.
            Dim tmp As CControllerInfList = New CControllerInfList

            With tmp
                .ControllerDetailList = Me.ControllerDetailList.Copy
                .ReportPrintList = Me.ReportPrintList.Copy
                .PdlInfoList = Me.PdlInfoList.Copy
            End With

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCControllerInfListクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCControllerInfListクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' Overloads places this method beside Object.Equals(Object) rather than replacing it,
            ' so a call made through an Object-typed argument uses the inherited comparison
            ' instead. objInfo must not be Nothing, and the first differing collection returns
            ' False.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                End If
                If Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                End If
                If Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With
            ' Reached only when all three collections compared equal.
            Return True
        End Function
#End Region

    End Class

End Namespace
