' Groups the status of a device's parts (feed and output tray lists, Adf, platen, key device, hard
' disk, toner list and Rds) into one object serialized under the XML namespace
' DataObjectV52.Device.AdminInfo. The constructor creates all eight members, and Copy and Equals
' call each member's own Copy or Equals without checking for Nothing, so they depend on every
' member still being set. Copy starts from a new instance and overwrites all eight members with
' copies. Equals compares them in declaration order and returns False at the first mismatch.
Namespace AdminInfo
    ''' <summary>各パーツの情報を表すデータオブジェクト</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV52.Device.AdminInfo")> Public Class CDevicePartStatus


#Region "抽象化プロパティー"

#Region "全てのリスト"

        ''' <summary>給紙配列</summary>
        ''' <remarks>給紙配列</remarks>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList


        ''' <summary>排紙配列</summary>
        ''' <remarks>排紙配列</remarks>
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList

        ''' <summary>ADFのステータス</summary>
        ''' <remarks>ADFのステータス</remarks>
        Private myAdf As PartStatus.CAdfStatus

        ''' <summary>プラテン（原稿台）のステータス</summary>
        ''' <remarks>プラテン（原稿台）のステータス</remarks>
        Private myPlaten As PartStatus.CPlaten

        ''' <summary>キーデバイスのステータス</summary>
        ''' <remarks>キーデバイスのステータス</remarks>
        Private myKeyDevice As PartStatus.CKeyDevice

        ''' <summary>ハードディスクのステータス</summary>
        ''' <remarks>ハードディスクのステータス</remarks>
        Private myHdd As PartStatus.CHdd

        ''' <summary>トナーの情報リスト</summary>
        ''' <remarks>トナーの情報リスト</remarks>
        Private myTonerStatusList As PartStatus.CTonerStatusList

        ''' <summary>RDSのステータス情報のクラス</summary>
        ''' <remarks>RDSのステータス</remarks>
        Private myRds As PartStatus.CRds

#Region "プロパティー"


        ''' <summary>給紙配列</summary>
        ''' <returns>給紙配列</returns>
        ''' <remarks>給紙配列のプロパティー</remarks>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                ' Getters return the stored reference, so a caller editing it edits this object;
                ' use Copy to get a separate version.
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                ' Setters accept Nothing, after which Copy and Equals raise NullReferenceException
                ' on that member.
                myFeedTrayStatusList = value
            End Set
        End Property

        ''' <summary>排紙配列</summary>
        ''' <returns>排紙配列</returns>
        ''' <remarks>排紙配列のプロパティー</remarks>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        ''' <summary>ADFのステータス</summary>
        ''' <returns>ADFのステータス</returns>
        ''' <remarks>ADFのステータスのプロパティー</remarks>
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        ''' <summary>プラテン（原稿台）のステータス</summary>
        ''' <returns>プラテン（原稿台）のステータス</returns>
        ''' <remarks>プラテン（原稿台）のステータスのプロパティー</remarks>
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        ''' <summary>キーデバイスのステータス</summary>
        ''' <returns>キーデバイスのステータス</returns>
        ''' <remarks>キーデバイスのステータスのプロパティー</remarks>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        ''' <summary>ハードディスクのステータス</summary>
        ''' <returns>ハードディスクのステータス</returns>
        ''' <remarks>ハードディスクのステータスのプロパティー</remarks>
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>トナーの情報リスト</summary>
        ''' <returns>トナーの情報リスト</returns>
        ''' <remarks>トナーの情報リストのプロパティー</remarks>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        ''' <summary>RDSのステータス情報のクラス</summary>
        ''' <returns>RDSのステータス情報のクラス</returns>
        ''' <remarks>RDSのステータス情報のクラスのプロパティー</remarks>
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set
        End Property

#End Region

#End Region

#End Region

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        ''' <remarks>
        ''' 初期インスタンスを作成する
        ''' </remarks>
        Public Sub New()

            ' Each member starts as a new, separate object, so two new instances share no members.
            myFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New PartStatus.COutputTrayStatusList
            myAdf = New PartStatus.CAdfStatus
            myPlaten = New PartStatus.CPlaten

            myKeyDevice = New PartStatus.CKeyDevice
            myHdd = New PartStatus.CHdd
            myTonerStatusList = New PartStatus.CTonerStatusList
            myRds = New PartStatus.CRds
        End Sub

#End Region

#Region " Function "

#Region "ユーティリティー"

        ''' <summary>各パーツの情報を表すデータオブジェクトのコピー</summary>
        ''' <returns>各パーツの情報を表すデータオブジェクトのコピー</returns>
        ''' <remarks>各パーツの情報を表すデータオブジェクトをコピーする</remarks>
        Public Function Copy() As CDevicePartStatus

            ' The eight members this new instance's constructor created are discarded and replaced
            ' by what each member's Copy returns.
            Dim retVal As New CDevicePartStatus
            With retVal
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                ' Each assignment goes through the property setter, so the result's Rds is exactly
                ' the object Rds.Copy returned.
                .Rds = Me.Rds.Copy

            End With

            Return retVal

        End Function

        ''' <summary>デバイスの状態Classの比較</summary>
        ''' <param name="objInfo">比較対象のデバイスの状態Class</param>
        ''' <returns>比較の結果（True：等しい、False：等しくない）</returns>
        ''' <remarks>
        ''' デバイスの状態Classの値を比較し、すべて等しい場合にのみ
        ''' 等しいと判断する。<BR/>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing, and its members must be set. The result is True only
            ' when all eight Equals calls return True; the order only decides which mismatch ends
            ' the method.
            Dim cmpTo As CDevicePartStatus = objInfo

            ' The tray lists are compared first, then the single parts, then the toner list and
            ' Rds, matching declaration order.
            If Not FeedTrayStatusList.Equals(cmpTo.FeedTrayStatusList) Then
                Return False
            End If

            If Not OutputTrayStatusList.Equals(cmpTo.OutputTrayStatusList) Then
                Return False
            End If

            If Not Adf.Equals(cmpTo.Adf) Then
                Return False
            End If

            If Not Platen.Equals(cmpTo.Platen) Then
                Return False
            End If

            If Not KeyDevice.Equals(cmpTo.KeyDevice) Then
                Return False
            End If

            If Not Hdd.Equals(cmpTo.Hdd) Then
                Return False
            End If

            ' The toner list is compared as a whole through its own Equals, after all the single
            ' parts have matched.
            If Not TonerStatusList.Equals(cmpTo.TonerStatusList) Then
                Return False
            End If

            If Not Rds.Equals(cmpTo.Rds) Then
                Return False
            End If

            ' Reached only after every member comparison returns True.
            Return True

        End Function
#End Region

#End Region

    End Class

End Namespace
