' Represents one weekly timer rule: an enable flag kept as text, a week pattern, start and end
' times held as CCommonTimeAccessValue objects, and an edit marker. The constructor gives every
' field a non-Nothing value, which Copy and Equals rely on because they call members of the fields
' without checks. IsEnable is a Boolean view of the text flag that is excluded from XML, so only
' Enable is serialized.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminSetting.Permanent.Parameter


    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSetting

        Private myEnable As String
        Private myWeek As String
        Private myOnTime As CCommonTimeAccessValue
        Private myOffTime As CCommonTimeAccessValue

        ''' <summary>
        ''' Edited
        ''' </summary>
        ''' <remarks></remarks>
        Private myIsEditFlag As Boolean

        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        ''' <summary>
        ''' Weekly enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Pattern of weekly timer (ex. Mon ,MonToWed)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                myWeek = value
            End Set
        End Property

        ''' <summary>
        ''' the start time for Timer printing
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OnTime As CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOnTime = Value
            End Set
        End Property

        ''' <summary>
        ''' the End time for Timer printing
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OffTime As CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myOffTime = Value
            End Set
        End Property


        ''' <summary>
        ''' Edited
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IsEditFlag As Boolean
            Get
                Return myIsEditFlag
            End Get
            Set(ByVal Value As Boolean)
                myIsEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starts disabled with an empty pattern and fresh time objects, so OnTime and OffTime
            ' can be read and copied before anything is assigned.
            myEnable = "False"
            myWeek = ""
            myOnTime = New CCommonTimeAccessValue
            myOffTime = New CCommonTimeAccessValue
            myIsEditFlag = False
        End Sub

        Public Function Copy() As CWeeklyTimerSetting
            Dim objNewInstance As New CWeeklyTimerSetting
            With objNewInstance
                .Enable = Me.Enable
                ' The right-hand Week is the source instance's own property, since it has no
                ' leading dot inside the With block.
                .Week = Week
                ' Calls Copy on each time value instead of handing over the source's references.
                .OnTime = Me.OnTime.Copy()
                .OffTime = Me.OffTime.Copy()
                .IsEditFlag = Me.IsEditFlag
            End With
            Return objNewInstance
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
            Dim objTarget As CWeeklyTimerSetting = objInfo
            ' objInfo must not be Nothing. The enable flag is compared by its Boolean value, so
            ' "True" and "true" match; the time values use their own Equals; and unlike the
            ' subject and suffix records the edit marker is compared, so marking an otherwise
            ' identical rule as edited makes it unequal.
            If Not Me.IsEnable.Equals(objTarget.IsEnable) Then
                Return False
            End If
            If Not Me.Week.Equals(objTarget.Week) Then
                Return False
            End If
            If Not Me.OnTime.Equals(objTarget.OnTime) Then
                Return False
            End If
            If Not Me.OffTime.Equals(objTarget.OffTime) Then
                Return False
            End If
            If Not Me.IsEditFlag.Equals(objTarget.IsEditFlag) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


        ''' <summary>
        ''' Weekly enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Relies on implicit conversion from the stored text: "True" or "False" in any
                ' letter case converts, while other text throws InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored back as the text "True" or "False".
                myEnable = value
            End Set
        End Property

    End Class

End Namespace
