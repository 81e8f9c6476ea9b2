' Describes a night-time window as a PrintOn text flag plus start and end times held in
' CCommonTimeAccessValue objects. The constructor creates both time objects. Copy calls each time
' object's own Copy, so the result owns separate instances. Equals compares PrintOn as a literal
' string and then defers to each time object's Equals.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNightTime

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myPrintOn As String
        ''' <summary>
        ''' Both time fields are reference objects owned by this instance. They must not be Nothing
        ''' when Copy or Equals runs, because both methods call into them.
        ''' </summary>
        Private myStartTime As CCommonTimeAccessValue
        Private myEndTime As CCommonTimeAccessValue

#Region "Public Property"

        Public Property PrintOn() As String
            Get
                Return myPrintOn
            End Get
            Set(ByVal value As String)
                myPrintOn = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access StartTime
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property StartTime() As CCommonTimeAccessValue
            Get
                Return myStartTime
            End Get
            Set(ByVal value As CCommonTimeAccessValue)
                myStartTime = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access EndTime
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property EndTime() As CCommonTimeAccessValue
            Get
                Return myEndTime
            End Get
            Set(ByVal value As CCommonTimeAccessValue)
                myEndTime = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myPrintOn = ""
            myStartTime = New CCommonTimeAccessValue()
            ' Creating both time objects here allows a default-constructed instance to be copied
            ' and compared without null checks.
            myEndTime = New CCommonTimeAccessValue()

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied NightTime object</returns>
        Public Function Copy() As CNightTime

            Dim objResult As New CNightTime()
            With objResult
                .PrintOn = PrintOn
                ' The time objects are copied through their own Copy instead of being assigned.
                ' Without that, the copy and the original would share one start-time object and
                ' one end-time object.
                .StartTime = StartTime.Copy()
                .EndTime = EndTime.Copy()
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CNightTime) As Boolean

            With objInfo
                If PrintOn.Equals(.PrintOn) = False Then Return False
                ' The time comparison is whatever CCommonTimeAccessValue.Equals does. It runs only
                ' when PrintOn already matched, and the end time is checked only after the start
                ' time matched.
                If StartTime.Equals(.StartTime) = False Then Return False
                If EndTime.Equals(.EndTime) = False Then Return False
                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
