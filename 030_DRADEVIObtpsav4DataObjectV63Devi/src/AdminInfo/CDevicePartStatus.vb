' Groups a device's part status data: feed and output tray status lists, the Adf, Platen,
' KeyDevice, Hdd and Rds objects, and a toner status list. XmlSerializer writes it in the XML
' namespace DataObjectV63.Device.AdminInfo. Each member starts as a new object and has its own
' Copy and Equals, which this class calls in one fixed order. Copy gathers member copies into a
' new instance, and Equals returns False at the first member whose Equals reports a difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.PartStatus

Namespace AdminInfo
	''' <summary>
	''' 機器個別パーツ状態情報クラス。
	''' </summary>
	''' <remarks>機器個別の情報を取り扱う</remarks>
	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
	Public Class CDevicePartStatus
		''' <summary>
		''' フィーダトレイ状態情報配列
		''' </summary>
		Private myFeedTrayStatusList As New CFeedTrayStatusList
		''' <summary>
		''' Copy and Equals need every member to be non-Nothing, because each call goes into the
		''' member without a check. The setters accept any value, including Nothing.
		''' </summary>
		Public Property FeedTrayStatusList() As CFeedTrayStatusList
			Get
				Return Me.myFeedTrayStatusList
			End Get
			Set(ByVal value As CFeedTrayStatusList)
				Me.myFeedTrayStatusList = value
			End Set
		End Property
		''' <summary>
		''' アウトプットトレイ状態情報配列
		''' </summary>
		Private myOutputTrayStatusList As New COutputTrayStatusList
		Public Property OutputTrayStatusList() As COutputTrayStatusList
			Get
				Return Me.myOutputTrayStatusList
			End Get
			Set(ByVal value As COutputTrayStatusList)
				Me.myOutputTrayStatusList = value
			End Set
		End Property
		''' <summary>
		''' 自動原稿送り装置情報
		''' </summary>
        Private myAdf As New CAdfStatus
		''' <summary>
		''' Adf and Platen are single objects, compared and copied in the same way as the lists, so
		''' their own Equals decides what counts as a match.
		''' </summary>
		Public Property Adf() As CAdfStatus
			Get
				Return Me.myAdf
			End Get
			Set(ByVal value As CAdfStatus)
				Me.myAdf = value
			End Set
		End Property
		''' <summary>
		''' プラテン情報
		''' </summary>
        Private myPlaten As New CPlaten
		Public Property Platen() As CPlaten
			Get
				Return Me.myPlaten
			End Get
			Set(ByVal value As CPlaten)
				Me.myPlaten = value
			End Set
		End Property
		''' <summary>
		''' キーデバイス状態情報
		''' </summary>
		Private myKeyDevice As New CKeyDevice
		Public Property KeyDevice() As CKeyDevice
			Get
				Return Me.myKeyDevice
			End Get
			Set(ByVal value As CKeyDevice)
				Me.myKeyDevice = value
			End Set
		End Property
		''' <summary>
		''' ＨＤＤ情報
		''' </summary>
		Private myHdd As New CHdd
		Public Property Hdd() As CHdd
			Get
				Return Me.myHdd
			End Get
			Set(ByVal value As CHdd)
				Me.myHdd = value
			End Set
		End Property
		''' <summary>
		''' トナー関連状態情報配列
		''' </summary>
		Private myTonerStatusList As New CTonerStatusList
		Public Property TonerStatusList() As CTonerStatusList
			Get
				Return Me.myTonerStatusList
			End Get
			Set(ByVal value As CTonerStatusList)
				Me.myTonerStatusList = value
			End Set
		End Property
        ''' <summary>
        ''' RDSフォルダトレイ情報
        ''' </summary>
        Private myRds As New CRds
        ''' <summary>
        ''' Rds is the last member both copied and compared. A mismatch anywhere earlier means its
        ''' Equals is never reached.
        ''' </summary>
        Public Property Rds() As CRds
            Get
                Return Me.myRds
            End Get
            Set(ByVal value As CRds)
                Me.myRds = value
            End Set
        End Property

        ''' <summary>
        ''' コピー関数
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            ' The new instance's initializer-created members are all replaced by copies of this
            ' instance's members. None of its defaults survive.
            Dim DevicePartStatus As New CDevicePartStatus
            With DevicePartStatus
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Copy = DevicePartStatus
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must be non-Nothing. Checks run in the same order as the copies, from
            ' FeedTrayStatusList to Rds, and each mismatch returns at once.
            With objInfo
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then
                    Return False
                End If

                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then
                    Return False
                End If

                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If

                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If

                If Me.KeyDevice.Equals(.KeyDevice) = False Then
                    Return False
                End If

                If Me.Hdd.Equals(.Hdd) = False Then
                    Return False
                End If

                If Me.TonerStatusList.Equals(.TonerStatusList) = False Then
                    Return False
                End If

                If Me.Rds.Equals(.Rds) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
	End Class
End Namespace
