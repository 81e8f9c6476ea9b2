' Collects the status of a device's parts into eight child objects and supplies a Copy and an
' Equals that treat all eight the same way. The children are the feed and output tray lists, Adf,
' Platen, KeyDevice, Hdd, the toner list and Rds, each created by its field initializer. Copy
' fills a new instance with each child's own Copy result. Equals compares the children in
' declaration order and returns False at the first difference. XmlSerializer reads and writes each
' public property under the namespace given in the XmlType attribute.
Namespace AdminInfo

    ''' <summary>
    ''' 部品状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo")> _
    Public Class CDevicePartStatus

#Region "プロパティ"
        ''' <summary>
        ''' Every child field is initialized here, so a freshly built instance can be copied and
        ''' compared without a NullReferenceException. This covers the instance Copy creates and the
        ''' one XmlSerializer constructs. The guarantee lasts only until a setter stores Nothing.
        ''' </summary>
        Private myFeedTrayStatusList As New Device.AdminInfo.PartStatus.CFeedTrayStatusList
        ''' <summary>
        ''' The setter stores the reference it is given, so after assignment this instance and the
        ''' caller share one list object. Pass the value through its Copy first when the two must
        ''' stay independent.
        ''' </summary>
        Public Property FeedTrayStatusList() As Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
        End Property

        Private myOutputTrayStatusList As New Device.AdminInfo.PartStatus.COutputTrayStatusList
        Public Property OutputTrayStatusList() As Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        Private myAdf As New Device.AdminInfo.PartStatus.CAdfStatus
        Public Property Adf() As Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        Private myPlaten As New Device.AdminInfo.PartStatus.CPlaten
        Public Property Platen() As Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property

        Private myKeyDevice As New Device.AdminInfo.PartStatus.CKeyDevice
        Public Property KeyDevice() As Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        Private myHdd As New Device.AdminInfo.PartStatus.CHdd
        Public Property Hdd() As Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        Private myTonerStatusList As New Device.AdminInfo.PartStatus.CTonerStatusList
        Public Property TonerStatusList() As Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        Private myRds As New Device.AdminInfo.PartStatus.CRds
        Public Property Rds() As Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As Device.AdminInfo.PartStatus.CRds)
                myRds = value
            End Set
        End Property

#End Region

        ''' <summary>
        '''  クラス内容 コピー機能
        ''' </summary>
        ''' <returns>コピー内容 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As Device.AdminInfo.CDevicePartStatus
            ' Starts from a new instance whose eight default children are all replaced in the With
            ' block, so nothing from the defaults survives into the result.
            Dim sTemp As New Device.AdminInfo.CDevicePartStatus
            With sTemp
                ' Each assignment goes through the public setter, and the new instance keeps
                ' exactly the object that the child's Copy returns.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With
            Return sTemp

        End Function

        ''' <summary>
        ''' クラス比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.AdminInfo.CDevicePartStatus) As Boolean

            ' objInfo must not be Nothing: a Nothing argument raises NullReferenceException at the
            ' first member access through the With block. Each check asks this instance's child to
            ' compare itself with the matching child of objInfo, so the result depends on those
            ' child types' own Equals.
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
                ' Rds is checked last, so it is compared only after the seven earlier children all
                ' matched.
                If Me.Rds.Equals(.Rds) = False Then
                    Return False
                End If
            End With


            ' True means all eight child comparisons succeeded.
            Return True
        End Function

    End Class

End Namespace
