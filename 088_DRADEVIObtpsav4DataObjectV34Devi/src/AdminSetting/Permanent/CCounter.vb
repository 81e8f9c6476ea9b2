' Wraps a single collection of size counter settings so it can be copied and compared as one unit.
' Copy takes the collection from the collection's own Copy method, and Equals defers to the
' collection's Equals.
Namespace AdminSetting.Permanent
    Public Class CCounter

#Region "#Private Field Area"

        ''' <summary>
        ''' Created together with the object, so a new CCounter can be copied or compared without
        ''' setup; assigning Nothing through the property makes both of those calls throw.
        ''' </summary>
        Private mySizeCounterSettingList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection


#End Region

#Region "#Property Area"

        Public Property SizeCounterSettingList() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection)
                mySizeCounterSettingList = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        Public Function Copy() As CCounter
            Dim objTarget As New CCounter()
            With objTarget
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            End With

            Return objTarget
        End Function

        ''' <summary>
        ''' Overloads Object.Equals for this type only. With a single member, the result is exactly
        ''' the collection comparison, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean

            With objInfo


                If Not (Me.SizeCounterSettingList.Equals(.SizeCounterSettingList)) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
