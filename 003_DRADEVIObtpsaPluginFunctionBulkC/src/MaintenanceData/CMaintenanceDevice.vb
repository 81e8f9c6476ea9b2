' Device record for the bulk setting file feature that extends CDevice with target-device lists,
' per-item selection and sync flags, and the lists linking targets to data. The constructor
' creates all four as empty collections, so none is Nothing on a new instance.
Namespace MaintenanceData
    ''' <summary>
    ''' 一括設定ファイル機能で使用する機器情報
    ''' </summary>
    Public Class CMaintenanceDevice
        Inherits V3.DataObjectV30B.CDevice

        '機器情報コレクション(add 2011.08.08)
        Public TargetDeviceCollection As CTargetDeviceCollection
        '選択状態(add 2011.08.08)
        Public DataSelected As CBooleanCollection
        '同期状態(add 2011.08.10)
        Public DataSync As CBooleanCollection
        ''' <summary>
        ''' 目標機器とデータの対応一覧を保持する
        ''' </summary>
        Public TargetRelationListList As CTargetRelationCollectionCollection


        '2011.10.03 add 
        Public Sub New()
            TargetDeviceCollection = New CTargetDeviceCollection
            TargetRelationListList = New CTargetRelationCollectionCollection
            DataSelected = New CBooleanCollection
            DataSync = New CBooleanCollection
        End Sub

    End Class
End Namespace
