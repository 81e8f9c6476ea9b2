' Groups the status of a device's physical parts for XmlSerializer in the
' DataObjectV5211.Device.AdminInfo namespace: the feed tray and output tray lists, the ADF, the
' platen, the toner list and the Rds part. Each part is created by its field initializer, so a new
' object holds all six. Copy and Equals pass every part to its own Copy and Equals in one fixed
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.PartStatus
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
Public Class CDevicePartStatus
#Region "Enumeration"
#End Region

#Region "メンバー定義"

#End Region

#Region "プロパティ定義"

    ' FeedTray
    Private myFeedTrayStatusList As New CFeedTrayStatusList
    ''' <summary>
    ''' A property declared without an access modifier is Public in Visual Basic, so the XML
    ''' serializer reads and writes all six of these like any other public property.
    ''' </summary>
    Property FeedTrayStatusList() As CFeedTrayStatusList
        Get
            Return myFeedTrayStatusList
        End Get
        Set(ByVal Value As CFeedTrayStatusList)
            myFeedTrayStatusList = Value
        End Set
    End Property

    ' OutputTray
    Private myOutputTrayStatusList As New COutputTrayStatusList
    Property OutputTrayStatusList() As COutputTrayStatusList
        Get
            Return myOutputTrayStatusList
        End Get
        Set(ByVal Value As COutputTrayStatusList)
            myOutputTrayStatusList = Value
        End Set
    End Property

    ' ADF
    Private myAdf As New CAdfStatus
    Property Adf() As CAdfStatus
        Get
            Return myAdf
        End Get
        Set(ByVal Value As CAdfStatus)
            myAdf = Value
        End Set
    End Property

    ' Platen
    Private myPlaten As New CPlaten
    Property Platen() As CPlaten
        Get
            Return myPlaten
        End Get
        Set(ByVal Value As CPlaten)
            myPlaten = Value
        End Set
    End Property

    ' Toner
    Private myTonerStatusList As New CTonerStatusList
    Property TonerStatusList() As CTonerStatusList
        Get
            Return myTonerStatusList
        End Get
        Set(ByVal Value As CTonerStatusList)
            myTonerStatusList = Value
        End Set
    End Property

    ' Rds
    Private myRds As New CRds
    Property Rds() As CRds
        Get
            Return myRds
        End Get
        Set(ByVal Value As CRds)
            myRds = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "メソッド定義"

    ' メソッド
    Public Function Copy() As CDevicePartStatus
        ' Replaces each freshly created part of the new object with what the matching part's Copy
        ' returns, so all six parts here must be non-Nothing.
        Dim obj As CDevicePartStatus
        obj = New CDevicePartStatus()
        With obj
            .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
            .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
            .Adf = Me.Adf.Copy()
            .Platen = Me.Platen.Copy()
            .TonerStatusList = Me.TonerStatusList.Copy()
            .Rds = Me.Rds.Copy()
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Returns False at the first of the six parts whose own Equals reports a difference, checking
    ''' the trays first and Rds last. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
        Dim target As CDevicePartStatus = CType(objInfo, CDevicePartStatus)
        If (Me.FeedTrayStatusList.Equals(target.FeedTrayStatusList) = False) Then Return False
        If (Me.OutputTrayStatusList.Equals(target.OutputTrayStatusList) = False) Then Return False
        If (Me.Adf.Equals(target.Adf) = False) Then Return False
        If (Me.Platen.Equals(target.Platen) = False) Then Return False
        If (Me.TonerStatusList.Equals(target.TonerStatusList) = False) Then Return False
        If (Me.Rds.Equals(target.Rds) = False) Then Return False
        Return True
    End Function

#End Region

End Class
End Namespace
