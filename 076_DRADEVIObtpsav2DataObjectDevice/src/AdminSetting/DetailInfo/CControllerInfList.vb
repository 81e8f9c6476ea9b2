' Groups three collections (controller detail entries, report print entries and PDL entries) into
' one object that XmlSerializer can write under the DataObject.Device.AdminSetting.DetailInfo
' namespace. Copy rebuilds the object from each collection's own Copy. Equals compares the three
' collections in order and returns False at the first one that differs. Both methods depend on
' none of the collections having been set to Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' デバイス用非設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CControllerInfList
        ''' <summary>
        ''' Each collection is created by its initializer, so the properties return an object rather
        ''' than Nothing on a new instance.
        ''' </summary>
        Private myControllerDetailList As New CControllerDetailCollection           'コントローラーバージョンリスト情報
        Private myReportPrintList As New CReportPrintCollection                    'RAMチェック実施結果リスト情報
        Private myPdlInfoList As New CPdlInfoCollection                             'PDLバージョンリスト情報

        ''' <summary>
        ''' コントローラーバージョンリスト情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ControllerDetailList() As CControllerDetailCollection
            Get
                Return myControllerDetailList
            End Get
            Set(ByVal value As CControllerDetailCollection)
                ' Replaces the whole collection object; a caller still holding the previous
                ' collection no longer affects this instance through it.
                myControllerDetailList = value
            End Set
        End Property

        ''' <summary>
        ''' RAMチェック実施結果リスト情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReportPrintList() As CReportPrintCollection
            Get
                Return myReportPrintList
            End Get
            Set(ByVal value As CReportPrintCollection)
                myReportPrintList = value
            End Set
        End Property

        ''' <summary>
        ''' PDLバージョンリスト情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PdlInfoList() As CPdlInfoCollection
            Get
                Return myPdlInfoList
            End Get
            Set(ByVal value As CPdlInfoCollection)
                myPdlInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 同じ情報を持つインスタンスを戻します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerInfList
            ' The collections this new instance creates for itself are replaced below by copies of
            ' this instance's collections.
            Dim info As New CControllerInfList

            With info
                ' Each collection type's own Copy decides how its entries are duplicated.
                .ControllerDetailList = Me.ControllerDetailList.Copy()  'コントローラーバージョンリスト
                .ReportPrintList = Me.ReportPrintList.Copy()            'RAMチェック実施結果リスト
                .PdlInfoList = Me.PdlInfoList.Copy()                    'PDLバージョンリスト
            End With

            Return info

        End Function

        ''' <summary>
        ''' 同値性のチェックを行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CControllerInfList) As Boolean
            ' Compares in declaration order and stops at the first mismatch. If the controller
            ' detail lists differ, the report print and PDL lists are not examined. What makes two
            ' collections equal is up to each collection type's Equals.
            With Me
                If Not .ControllerDetailList.Equals(objInfo.ControllerDetailList) Then  'コントローラーバージョンリスト
                    Return False
                ElseIf Not .ReportPrintList.Equals(objInfo.ReportPrintList) Then        'RAMチェック実施結果リスト
                    Return False
                ElseIf Not .PdlInfoList.Equals(objInfo.PdlInfoList) Then                'PDLバージョン情報
                    Return False
                End If
            End With
            ' Reached only when all three collections compared equal.
            Return True

        End Function

    End Class

End Namespace
