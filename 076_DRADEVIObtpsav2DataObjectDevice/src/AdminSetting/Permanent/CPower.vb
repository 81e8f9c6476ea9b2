Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
   ''' <summary>
   ''' Object Information For Power Permanent(PSA V2)
   ''' <para>Name Space: bt.psa.v2.DataObject.Device.AdminSetting.Permanent</para>
   ''' <para>Class Name: CPower</para>
   ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPower
        Private myLowPower As CLowPower
        Private mySleepMode As CSleepMode
        ''' <summary>
        ''' Starts as SavePowerKey_LowPower. The setter takes any string, not only the two constants
        ''' below.
        ''' </summary>
        Private mySavePowerKey As String = SavePowerKey_LowPower

        ''' <summary>
        ''' Low Power (5.20.3)
        ''' </summary>
        Public Property LowPower() As CLowPower
            Get
                Return myLowPower
            End Get
            Set(ByVal value As CLowPower)
                myLowPower = value
            End Set
        End Property
        ''' <summary>
        ''' Sleep Mode (5.20.4)
        ''' </summary>
        Public Property SleepMode() As CSleepMode
            Get
                Return mySleepMode
            End Get
            Set(ByVal value As CSleepMode)
                mySleepMode = value
            End Set
        End Property
        ''' <summary>
        ''' Save Power Key (5.20.7)
        ''' </summary>
        Public Const SavePowerKey_LowPower As String = "LowPower"
        ''' <summary>
        ''' Constants are shared members, so XmlSerializer writes only the SavePowerKey value, never
        ''' these names.
        ''' </summary>
        Public Const SavePowerKey_SleepMode As String = "SleepMode"

        Public Property SavePowerKey() As String
            Get
                Return mySavePowerKey
            End Get
            Set(ByVal value As String)
                mySavePowerKey = value
            End Set
        End Property

        ''' <summary>
        ''' Structure Function
        ''' </summary>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Sub New()
            myLowPower = New CLowPower
            mySleepMode = New CSleepMode
        End Sub
        ''' <summary>
        ''' Copy data
        ''' </summary>
        ''' <returns>return CPower object</returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Copy() As CPower
            Dim CopyInfo As New CPower

            With CopyInfo
                .LowPower = Me.LowPower.Copy
                .SleepMode = Me.SleepMode.Copy
                .SavePowerKey = Me.SavePowerKey
            End With

            Return CopyInfo

        End Function
        ''' <summary>
        ''' Compare object
        ''' </summary>
        ''' <param name="objInfo">CPower object</param>
        ''' <returns>True: Equal
        ''' <para> False: Not Equal</para></returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPower) As Boolean
            ' objInfo must not be Nothing; reading .LowPower from it throws
            ' NullReferenceException.
            With objInfo
                If Not LowPower.Equals(.LowPower) Then Return False
                If Not SleepMode.Equals(.SleepMode) Then Return False
                ' Ordinal, case-sensitive comparison: "sleepmode" does not match
                ' SavePowerKey_SleepMode.
                If Not SavePowerKey.Equals(.SavePowerKey) Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
