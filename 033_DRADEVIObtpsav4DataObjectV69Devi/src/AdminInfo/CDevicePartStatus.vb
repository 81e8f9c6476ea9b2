' Collects the status of a device's hardware parts: feed tray and output tray lists, ADF, platen,
' key device, HDD, toner list and an Rds part, each an object from the PartStatus namespace. Every
' part starts as a new instance, so a fresh object serializes every section. Copy and Equals hand
' each of the eight parts to that part's own Copy and Equals, always in the declared order. A new
' part added here needs a property, an initialized field and a line in both methods; otherwise
' copies leave it at its default and comparisons ignore it.
Imports System.Xml.Serialization

Namespace AdminInfo

	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
	Public Class CDevicePartStatus
		Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(value As PartStatus.CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
        End Property
        ''' <summary>
        ''' Initialized so that Copy and Equals can call into this list directly; assigning Nothing
        ''' to the property makes both throw.
        ''' </summary>
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList


		Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property
        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList

		Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(value As PartStatus.CAdfStatus)
                myAdf = value
            End Set
        End Property
        Private myAdf As New PartStatus.CAdfStatus

        Public Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(value As PartStatus.CPlaten)
                myPlaten = value
            End Set
        End Property
        Private myPlaten As New PartStatus.CPlaten

		Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(value As PartStatus.CKeyDevice)
                myKeyDevice = value
            End Set
        End Property
        Private myKeyDevice As New PartStatus.CKeyDevice

        Public Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(value As PartStatus.CHdd)
                myHdd = value
            End Set
        End Property
        Private myHdd As New PartStatus.CHdd


		Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(value As PartStatus.CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property
        Private myTonerStatusList As New PartStatus.CTonerStatusList

        Public Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(value As PartStatus.CRds)
                myRds = value
            End Set
        End Property
        Private myRds As New PartStatus.CRds


        ''' <summary>
        ''' Builds a new object and fills all eight parts from their own Copy results, so no
        ''' top-level part object is shared with the original.
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            Dim objCopy As New CDevicePartStatus
            With objCopy
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first part that differs, checking from FeedTrayStatusList to Rds.
        ''' Equality of the lists and parts depends entirely on their own Equals methods. A null
        ''' argument throws instead of returning False.
        ''' </summary>
        Public Function Equals(objInfo As CDevicePartStatus) As Boolean
            With objInfo
                If (Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False) Then
                    Return False
                End If
                If (Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False) Then
                    Return False
                End If
                If (Me.Adf.Equals(.Adf) = False) Then
                    Return False
                End If
                If (Me.Platen.Equals(.Platen) = False) Then
                    Return False
                End If
                If (Me.KeyDevice.Equals(.KeyDevice) = False) Then
                    Return False
                End If
                If (Me.Hdd.Equals(.Hdd) = False) Then
                    Return False
                End If
                If (Me.TonerStatusList.Equals(.TonerStatusList) = False) Then
                    Return False
                End If
                If (Me.Rds.Equals(.Rds) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
