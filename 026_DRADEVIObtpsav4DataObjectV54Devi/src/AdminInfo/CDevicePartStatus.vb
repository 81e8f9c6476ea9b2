Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイス状態情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CDevicePartStatus

        ''' <summary>給紙トレイ状態格納リスト</summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
        ''' <summary>排紙トレイ状態格納リスト</summary>
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList = New PartStatus.COutputTrayStatusList
        ''' <summary>原稿台カバー状態</summary>
        Private myAdf As PartStatus.CAdfStatus = New PartStatus.CAdfStatus
        ''' <summary>プラテン状態</summary>
        Private myPlaten As PartStatus.CPlaten = New PartStatus.CPlaten
        ''' <summary>キーデバイス状態</summary>
        Private myKeyDevice As PartStatus.CKeyDevice = New PartStatus.CKeyDevice
        ''' <summary>ハードディスクステータス</summary>
        Private myHdd As PartStatus.CHdd = New PartStatus.CHdd
        ''' <summary>トナー格納リスト</summary>
        Private myTonerStatusList As PartStatus.CTonerStatusList = New PartStatus.CTonerStatusList
        ''' <summary>現像ユニット</summary>
        Private myRds As PartStatus.CRds = New PartStatus.CRds

        ''' <summary>給紙トレイ状態格納リスト</summary>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                ' Stores the given list itself, so later edits made through the caller's reference
                ' show up here.
                myFeedTrayStatusList = value
            End Set
        End Property

        ''' <summary>排紙トレイ状態格納リスト</summary>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        ''' <summary>原稿台カバー状態</summary>
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As PartStatus.CAdfStatus)
                ' Serialized under the property name Adf, because no element name is set.
                myAdf = value
            End Set
        End Property

        ''' <summary>プラテン状態</summary>
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        ''' <summary>キーデバイス状態</summary>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        ''' <summary>ハードディスクステータス</summary>
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>トナー格納リスト</summary>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        ''' <summary>現像ユニット</summary>
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set
        End Property

        ''' <summary>
        ''' Statusインスタンスの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CDevicePartStatus
            ' Building the new instance creates eight default parts, which the lines below replace
            ' with clones.
            Dim wObj As New CDevicePartStatus
            With wObj
                ' Each Copy comes from the part's own class, so how deeply list elements are
                ' cloned depends on those classes.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象のStatusインスタンス</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            With objInfo
                ' Checks run in field order: the tray lists first, the developer unit last.
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then Return False
                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then Return False
                If Me.Adf.Equals(.Adf) = False Then Return False
                If Me.Platen.Equals(.Platen) = False Then Return False
                If Me.KeyDevice.Equals(.KeyDevice) = False Then Return False
                If Me.Hdd.Equals(.Hdd) = False Then Return False
                If Me.TonerStatusList.Equals(.TonerStatusList) = False Then Return False
                If Me.Rds.Equals(.Rds) = False Then Return False

            End With
            ' True only when all eight parts report equal.
            Return True
        End Function

    End Class
End Namespace
