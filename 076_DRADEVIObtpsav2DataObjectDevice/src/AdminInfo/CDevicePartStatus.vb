' Gathers eight part-status objects from the PartStatus namespace into one XML-serializable
' holder. New gives each part a fresh empty instance, and Copy rebuilds the holder from each
' part's own Copy. Equals compares the parts in declaration order and returns False at the first
' that differs. The three list-typed parts and the five single objects are all handled the same
' way, so the class adds no logic beyond that fan-out.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(NameSpace:="DataObject.Device.AdminInfo")> _
Public Class CDevicePartStatus

#Region "Variable"
    ''' <summary>
    ''' Fields start non-Nothing from New, but the setters accept any value including Nothing, which
    ''' would make Copy and Equals throw a NullReferenceException.
    ''' </summary>
    Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList
    Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList
    Private myAdf As PartStatus.CAdfStatus
    Private myPlaten As PartStatus.CPlaten
    Private myKeyDevice As PartStatus.CKeyDevice
    Private myHdd As PartStatus.CHdd
    Private myTonerStatusList As PartStatus.CTonerStatusList
    Private myRds As PartStatus.CRds
#End Region

#Region "Public Property"
    Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
        Get
            Return Me.myFeedTrayStatusList
        End Get
        Set(ByVal Value As PartStatus.CFeedTrayStatusList)
            Me.myFeedTrayStatusList = Value
        End Set
    End Property

    Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
        Get
            Return Me.myOutputTrayStatusList
        End Get
        Set(ByVal Value As PartStatus.COutputTrayStatusList)
            Me.myOutputTrayStatusList = Value
        End Set
    End Property

    Public Property Adf() As PartStatus.CAdfStatus
        Get
            Return Me.myAdf
        End Get
        Set(ByVal Value As PartStatus.CAdfStatus)
            Me.myAdf = Value
        End Set
    End Property

    Public Property Platen() As PartStatus.CPlaten
        Get
            Return Me.myPlaten
        End Get
        Set(ByVal Value As PartStatus.CPlaten)
            Me.myPlaten = Value
        End Set
    End Property

    Public Property KeyDevice() As PartStatus.CKeyDevice
        Get
            Return Me.myKeyDevice
        End Get
        Set(ByVal Value As PartStatus.CKeyDevice)
            Me.myKeyDevice = Value
        End Set
    End Property

    Public Property Hdd() As PartStatus.CHdd
        Get
            Return Me.myHdd
        End Get
        Set(ByVal Value As PartStatus.CHdd)
            Me.myHdd = Value
        End Set
    End Property

    Public Property TonerStatusList() As PartStatus.CTonerStatusList
        Get
            Return Me.myTonerStatusList
        End Get
        Set(ByVal Value As PartStatus.CTonerStatusList)
            Me.myTonerStatusList = Value
        End Set
    End Property

    Public Property Rds() As PartStatus.CRds
        Get
            Return Me.myRds
        End Get
        Set(ByVal Value As PartStatus.CRds)
            Me.myRds = Value
        End Set
    End Property

#End Region

#Region "Constructor/Finalizer"
    ''' <summary>
    ''' Every field is filled so that getters, Copy and Equals work on a fresh object; XmlSerializer
    ''' also relies on this parameterless constructor before setting properties from XML.
    ''' </summary>
    Public Sub New()
        Me.myFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
        Me.myOutputTrayStatusList = New PartStatus.COutputTrayStatusList
        Me.myAdf = New PartStatus.CAdfStatus
        Me.myPlaten = New PartStatus.CPlaten
        Me.myKeyDevice = New PartStatus.CKeyDevice
        Me.myHdd = New PartStatus.CHdd
        Me.myTonerStatusList = New PartStatus.CTonerStatusList
        Me.myRds = New PartStatus.CRds
    End Sub
#End Region

#Region "Public method"
    ''' <summary>
    ''' objNew already has empty parts from New; each is replaced by the matching part's Copy, so
    ''' later edits to the copy's parts do not reach Me through shared references at this level.
    ''' </summary>
    Public Function Copy() As CDevicePartStatus

        Dim objNew As New CDevicePartStatus

        With objNew
            .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
            .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
            .Adf = Me.Adf.Copy
            .Platen = Me.Platen.Copy
            .KeyDevice = Me.KeyDevice.Copy
            .Hdd = Me.Hdd.Copy
            .TonerStatusList = Me.TonerStatusList.Copy
            ' Keep this list in step with the fields: a part left out here would stay as the empty
            ' instance from New rather than a copy.
            .Rds = Me.Rds.Copy
        End With

        Return objNew
    End Function

    ''' <summary>
    ''' The argument must not be Nothing, since With objInfo reads its members directly. Checks run
    ''' in the same order as the fields, so an early mismatch skips the later part comparisons;
    ''' equality of each part depends on that part type's Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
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

#End Region

End Class
End Namespace
