' Holds three collections describing the controller: detail entries, report print entries and PDL
' entries, each a collection type from the Parameter namespace. The XmlType attribute sets the XML
' namespace XmlSerializer uses for this class. XmlSerializer also needs the public parameterless
' constructor, which creates every collection. Copy builds a new object and replaces each
' collection with that collection's own Copy, and Equals compares the three in the same order and
' returns False at the first difference.
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo
    ''' <summary>コントローラーの情報を保持します。</summary>
    <XmlType(Namespace:="DataObjectV345.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        Private myControllerDetailList As Parameter.CControllerDetailCollection
        ''' <summary>コントローラー詳細情報を管理します。</summary>
        Public Property ControllerDetailList() As Parameter.CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As Parameter.CControllerDetailCollection)
                myControllerDetailList = value
            End Set
        End Property

        Private myReportPrintList As Parameter.CReportPrintCollection
        ''' <summary>レポート印刷の情報を管理します。</summary>
        Public Property ReportPrintList() As Parameter.CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As Parameter.CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        Private myPdlInfoList As Parameter.CPdlInfoCollection
        ''' <summary>ＰＤＬ情報を管理します。</summary>
        Public Property PdlInfoList() As Parameter.CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As Parameter.CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>デフォルトコンストラクタ</summary>
        Public Sub New()
            ' Each list starts as a new collection object rather than Nothing. Copy and Equals can
            ' therefore call into every list of a newly built instance.
            myControllerDetailList = New Parameter.CControllerDetailCollection()
            myReportPrintList = New Parameter.CReportPrintCollection()
            myPdlInfoList = New Parameter.CPdlInfoCollection()
        End Sub
        ''' <summary>自身のコピーを作成する</summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CControllerInfList
            ' 値渡しを行う変数の定義
            Dim objInfo As New CControllerInfList

            ' A leading dot writes to the new object while Me reads from the source. The
            ' collections New created for objInfo are replaced by copies of this object's
            ' collections.
            With objInfo
                .ControllerDetailList = Me.ControllerDetailList.Copy()
                .ReportPrintList = Me.ReportPrintList.Copy()
                .PdlInfoList = Me.PdlInfoList.Copy()
            End With

            Return CType(objInfo, CControllerInfList)
        End Function
        ''' <summary>
        ''' 自身と引数が同じ内容を持ってるかを確認する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True: 同一内容</returns>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' objInfo must not be Nothing. ControllerDetailList is compared first, so a difference
            ' there returns False without comparing the report print or PDL lists.
            With objInfo
                If Not Me.ControllerDetailList.Equals(.ControllerDetailList) Then
                    Return False
                ElseIf Not Me.ReportPrintList.Equals(.ReportPrintList) Then
                    Return False
                ElseIf Not Me.PdlInfoList.Equals(.PdlInfoList) Then
                    Return False
                End If
            End With

            ' True only when all three collection comparisons reported no difference.
            Return True
        End Function
    End Class
End Namespace
