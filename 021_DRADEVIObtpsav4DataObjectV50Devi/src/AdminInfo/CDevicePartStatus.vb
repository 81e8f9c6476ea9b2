' Groups a device's part status into one XML-serializable object: the feed and output tray lists,
' the Adf, Platen, KeyDevice, Hdd and Rds parts, and the toner list. The constructor creates all
' eight parts. Copy duplicates each through the part's own Copy, and Equals checks each through
' the part's own Equals in declaration order, returning False at the first mismatch. The parts are
' exposed by reference through read/write properties, so callers share them unless they copy.
Namespace AdminInfo
    ''' <summary>部位ステータス情報</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.AdminInfo")> _
    Public Class CDevicePartStatus

#Region "フィールド"
        ''' <summary>
        ''' Three of the parts are lists and five are single objects; all eight follow the same
        ''' ownership, copy and comparison pattern.
        ''' </summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList
        ''' <summary>
        ''' The field type is CAdfStatus while the property is named Adf. XML serialization uses the
        ''' property name unless an attribute says otherwise.
        ''' </summary>
        Private myAdf As PartStatus.CAdfStatus
        Private myPlaten As PartStatus.CPlaten
        Private myKeyDevice As PartStatus.CKeyDevice
        Private myHdd As PartStatus.CHdd
        Private myTonerStatusList As PartStatus.CTonerStatusList
        Private myRds As PartStatus.CRds
#End Region

#Region "プロパティ"
        ''' <summary>給紙トレイステータスリスト</summary>
        ''' <remarks></remarks>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = Value
            End Set
        End Property

        ''' <summary>排紙トレイステータスリスト</summary>
        ''' <remarks></remarks>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        ''' <summary>自動原稿送り装置情報</summary>
        ''' <remarks></remarks>
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        ''' <summary>原稿台ガラス情報</summary>
        ''' <remarks></remarks>
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        ''' <summary>キーデバイス情報</summary>
        ''' <remarks></remarks>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        ''' <summary>HDD情報</summary>
        ''' <remarks></remarks>
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>トナーステータスリスト</summary>
        ''' <remarks></remarks>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        ''' <summary>現像剤情報</summary>
        ''' <remarks></remarks>
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating every part here guarantees that a freshly built object has no Nothing
            ' parts. That includes the object Copy starts from and the one XML deserialization
            ' creates, where a part missing from the XML stays at this empty default.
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

#Region "公開関数"

        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePartStatus
            ' The constructor's fresh parts are overwritten below, so the result holds only the
            ' copies.
            Dim obj As New CDevicePartStatus

            With obj
                ' How deep each copy goes is decided by that part's Copy; this method only
                ' guarantees a separate containing object.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                ' Each line assigns a different property, so the order of these assignments does
                ' not affect the result.
                .Rds = Me.Rds.Copy()
            End With

            Return obj
        End Function
        ''' <summary>値等価比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：等価　False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' Every part on both sides must be non-Nothing, and so must the argument, because each
            ' check calls Equals on this object's part and passes in the argument's part.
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

                Return True
            End With
        End Function
#End Region

    End Class
End Namespace
