Imports System.Xml.Serialization

Namespace AdminInfo
    ''' <summary>
    ''' パーツ状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
    Public Class CDevicePartStatus

        '-- メンバー --
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList = New PartStatus.CFeedTrayStatusList

        ''' <summary>
        ''' Every member, including the feed tray list above, is created when the object is built.
        ''' Copy and Equals can therefore call into them without a Nothing check.
        ''' </summary>
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList = New PartStatus.COutputTrayStatusList

        Private myAdf As PartStatus.CAdfStatus = New PartStatus.CAdfStatus

        Private myPlaten As PartStatus.CPlaten = New PartStatus.CPlaten

        Private myKeyDevice As PartStatus.CKeyDevice = New PartStatus.CKeyDevice

        Private myHdd As PartStatus.CHdd = New PartStatus.CHdd

        Private myTonerStatusList As PartStatus.CTonerStatusList = New PartStatus.CTonerStatusList

        Private myRds As PartStatus.CRds = New PartStatus.CRds

        '-- プロパティ ----------------------

        ''' <summary>
        ''' 給紙トレイ状態情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Set(ByVal value As PartStatus.CFeedTrayStatusList)
                ' Stores the reference as given, with no Nothing check, so the object stays shared
                ' with the caller. Assigning Nothing makes a later Copy or Equals call fail on
                ' this member.
                myFeedTrayStatusList = value
            End Set

            Get
                Return myFeedTrayStatusList
            End Get
        End Property

        ''' <summary>
        ''' 排紙トレイ状態情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Set(ByVal value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set

            Get
                Return myOutputTrayStatusList
            End Get
        End Property


        ''' <summary>
        ''' ADF状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Adf() As PartStatus.CAdfStatus
            Set(ByVal value As PartStatus.CAdfStatus)
                myAdf = value
            End Set

            Get
                Return myAdf
            End Get
        End Property

        ''' <summary>
        ''' Platen状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Platen() As PartStatus.CPlaten
            Set(ByVal value As PartStatus.CPlaten)
                myPlaten = value
            End Set

            Get
                Return myPlaten
            End Get
        End Property

        ''' <summary>
        ''' Key類Device状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Set(ByVal value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set

            Get
                Return myKeyDevice
            End Get
        End Property


        ''' <summary>
        ''' HDD状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hdd() As PartStatus.CHdd
            Set(ByVal value As PartStatus.CHdd)
                myHdd = value
            End Set

            Get
                Return myHdd
            End Get
        End Property


        ''' <summary>
        ''' トナー状態情報リスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Set(ByVal value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set

            Get
                Return myTonerStatusList
            End Get
        End Property


        ''' <summary>
        ''' RDS(Remote Diagnostic System)状態情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rds() As PartStatus.CRds
            Set(ByVal value As PartStatus.CRds)
                myRds = value
            End Set

            Get
                Return myRds
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作る
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePartStatus
            ' Starts from a new instance whose default members are each replaced below by a copy
            ' of this instance's member.
            Dim wTarget As CDevicePartStatus = New CDevicePartStatus

            With wTarget
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                .Rds = Me.Rds.Copy()
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing, because its members are read directly. The comparison
            ' order matches Copy, from FeedTrayStatusList to Rds.
            Dim wOtherPart As CDevicePartStatus = objInfo

            ' The tray and toner lists are compared by their own Equals overloads, which decide
            ' how items and order are matched.
            If Not (Me.FeedTrayStatusList.Equals(wOtherPart.FeedTrayStatusList)) Then
                Return (False)
            End If
            If Not (Me.OutputTrayStatusList.Equals(wOtherPart.OutputTrayStatusList)) Then
                Return (False)
            End If
            If Not (Me.Adf.Equals(wOtherPart.Adf)) Then
                Return (False)
            End If
            If Not (Me.Platen.Equals(wOtherPart.Platen)) Then
                Return (False)
            End If
            If Not (Me.KeyDevice.Equals(wOtherPart.KeyDevice)) Then
                Return (False)
            End If
            If Not (Me.Hdd.Equals(wOtherPart.Hdd)) Then
                Return (False)
            End If
            If Not (Me.TonerStatusList.Equals(wOtherPart.TonerStatusList)) Then
                Return (False)
            End If
            ' RDS is compared last. Reaching the final return means all eight members matched.
            If Not (Me.Rds.Equals(wOtherPart.Rds)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function

    End Class
End Namespace
