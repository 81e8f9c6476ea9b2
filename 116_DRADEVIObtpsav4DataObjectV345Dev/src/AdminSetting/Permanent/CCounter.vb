Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Counter Permanent</summary>
    Public Class CCounter
        ''' <summary>Size Counter Setting List</summary>
        Private mySizeCounterSettingList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection

        ''' <summary>
        '''Set/get Size Counter Setting List
        ''' </summary>
        ''' <value>Size Counter Setting List</value>
        ''' <returns>Size Counter Setting List</returns>
        Public Property SizeCounterSettingList() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection
            Get
                Return Me.mySizeCounterSettingList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection)
                ' Keeps the caller's collection, not a copy. Nothing here makes Copy and Equals
                ' throw.
                Me.mySizeCounterSettingList = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CCounter
            Dim tmpCCounter As New CCounter
            With tmpCCounter
                ' The collection is passed through its own Copy rather than shared by reference
                ' with the result.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
            End With
            Return tmpCCounter
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            ' objInfo must not be Nothing. Whether entry order or count matters is decided by the
            ' collection's own Equals.
            With objInfo
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
