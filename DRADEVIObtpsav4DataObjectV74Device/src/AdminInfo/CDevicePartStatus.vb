' Collects the status of a device's parts into one object that XmlSerializer maps under the
' DataObjectV74.Device.AdminInfo namespace. The parts are the input and output tray lists, the
' ADF, the platen, the key device, the HDD, the toner list and Rds. Field initializers create all
' eight parts, so a new instance, or a deserialized one whose XML lacks an element, keeps a
' default part instead of Nothing. Copy and Equals follow one fixed order of the eight parts and
' rely entirely on each part's own Copy and Equals. A new part needs a field, a property and a
' line in both Copy and Equals, or copies and comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' デバイスパーツ情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV74.Device.AdminInfo")> _
    Public Class CDevicePartStatus


#Region "メンバ定義"
        ''' <summary>
        ''' フィードトレイ情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList

        ''' <summary>
        ''' 排出トレイ情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList

        ''' <summary>
        ''' ADF状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdf As New PartStatus.CAdfStatus

        ''' <summary>
        ''' プラテン情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myPlaten As New PartStatus.CPlaten

        ''' <summary>
        ''' キーデバイス情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myKeyDevice As New PartStatus.CKeyDevice

        ''' <summary>
        ''' HDD情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myHdd As New PartStatus.CHdd

        ''' <summary>
        ''' トナー状態情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myTonerStatusList As New PartStatus.CTonerStatusList

        ''' <summary>
        ''' Rds情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myRds As New PartStatus.CRds

#End Region


#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' フィードトレイ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                ' Copy and Equals reach each part through these properties, so code added to a
                ' getter also runs during copying and comparing.
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                ' The public setters let XmlSerializer assign parts read from XML. They also
                ' accept Nothing, and Copy and Equals then throw when they call members on that
                ' part.
                myFeedTrayStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' 排出トレイ情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property


        ''' <summary>
        ''' ADF状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                ' The property is named Adf while its type is PartStatus.CAdfStatus, and by
                ' default XmlSerializer takes the element name from the property.
                Return myAdf
            End Get
            Set(ByVal value As PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' プラテン情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property
        ''' <summary>
        ''' キーデバイス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property

        ''' <summary>
        ''' HDD情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' トナー状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' Rds情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set
        End Property
#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePartStatus
            ' The new instance's initializer-made parts are replaced one by one, in the same order
            ' that Equals checks them.
            Dim objInfo As New CDevicePartStatus()
            ' Each part's own Copy decides whether the result shares any data with this object.
            objInfo.FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
            objInfo.OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
            objInfo.Adf = Me.Adf.Copy()
            objInfo.Platen = Me.Platen.Copy()
            objInfo.KeyDevice = Me.KeyDevice.Copy()
            objInfo.Hdd = Me.Hdd.Copy()
            objInfo.TonerStatusList = Me.TonerStatusList.Copy()
            objInfo.Rds = Me.Rds.Copy()
            Return objInfo
        End Function


#End Region
#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            Dim objCompareInfo As CDevicePartStatus
            ' The same-type CType is a no-op. A Nothing objInfo throws a NullReferenceException on
            ' the first part access below.
            objCompareInfo = CType(objInfo, CDevicePartStatus)
            With objCompareInfo

                ' Each check returns False at the first difference. For example, when only the
                ' toner lists differ, six parts compare equal before the seventh check returns
                ' False, and Rds is never compared.
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                    Return False
                End If
                If Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.Platen.Equals(.Platen) Then
                    Return False
                End If
                If Not Me.KeyDevice.Equals(.KeyDevice) Then
                    Return False
                End If
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.TonerStatusList.Equals(.TonerStatusList) Then
                    Return False
                End If
                If Not Me.Rds.Equals(.Rds) Then
                    Return False
                End If
            End With
            ' Only the all-equal path clears the local, and each early return leaves it as is.
            objCompareInfo = Nothing

            ' All eight parts matched.
            Return True
        End Function


#End Region

    End Class

End Namespace
