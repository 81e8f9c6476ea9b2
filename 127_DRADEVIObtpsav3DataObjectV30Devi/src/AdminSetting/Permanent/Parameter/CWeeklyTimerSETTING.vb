' Models a weekly on/off timer. Each CWeeklyTimerSetting ties a weekday code from the Week_
' constants to an enable flag and to an on time and an off time. CWeeklyTimerSettingCollection
' keeps the entries in a typed CollectionBase list. Enable is stored as the string "True" or
' "False" so that it serializes as text, while IsEnable converts it to and from Boolean for code.
' Copy on both types builds deep copies, Equals compares by value, and GetItemByWeek finds the
' entry for a given day.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSetting

#Region "Member Valiable"
        ''' <summary>
        ''' Week is expected to hold one of these codes, and GetItemByWeek matches against them, but
        ''' nothing enforces them, so any string can be stored.
        ''' </summary>
        Public Const Week_Monday As String = "Mon"
        Public Const Week_Tuesday As String = "Tue"
        Public Const Week_Wednesday As String = "Wed"
        Public Const Week_Thursday As String = "Thu"
        Public Const Week_Friday As String = "Fri"
        Public Const Week_Saturday As String = "Sat"
        Public Const Week_Sunday As String = "Sun"

        Private myEnable As String
        Private myWeek As String
        Private myOnTime As DataObjectV30.Device.Common.CCommonTimeAccessValue
        Private myOffTime As DataObjectV30.Device.Common.CCommonTimeAccessValue
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal Value As String)
                myWeek = Value
            End Set
        End Property

        Public Property OnTime() As DataObjectV30.Device.Common.CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal Value As DataObjectV30.Device.Common.CCommonTimeAccessValue)
                myOnTime = Value
            End Set
        End Property

        Public Property OffTime() As DataObjectV30.Device.Common.CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal Value As DataObjectV30.Device.Common.CCommonTimeAccessValue)
                myOffTime = Value
            End Set
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' Enable starts as "False" so that IsEnable works on a new object, or on a deserialized
        ''' one that lacks the Enable element. Both times are created here so that Copy and Equals
        ''' can call into them without a null check.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myWeek = ""
            myOnTime = New DataObjectV30.Device.Common.CCommonTimeAccessValue
            myOffTime = New DataObjectV30.Device.Common.CCommonTimeAccessValue
        End Sub
#End Region

#Region "Shared Method"

        Public Function Copy() As CWeeklyTimerSetting
            Dim objCopy As New CWeeklyTimerSetting
            With objCopy
                .Enable = Enable
                .Week = Week
                ' Each time value is copied through its own Copy, so the new setting does not
                ' share time objects with this one.
                .OnTime = OnTime.Copy
                .OffTime = OffTime.Copy
            End With
            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Week.Equals(.Week) Then Return False
                If Not Me.OnTime.Equals(.OnTime) Then Return False
                If Not Me.OffTime.Equals(.OffTime) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Extend Property"
        ''' <summary>
        ''' Kept out of XML, so only the Enable string is written. CBool accepts the "True"/"False"
        ''' text that CStr(Boolean) produces. Text that CBool cannot convert, such as an empty
        ''' string, makes the getter throw InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
#End Region
    End Class

    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSettingCollection
        Inherits CollectionBase

#Region "Property"

        Default Public Property Item(ByVal index As Integer) As CWeeklyTimerSetting
            Get
                Return CType(list.Item(index), CWeeklyTimerSetting)
            End Get
            Set(ByVal Value As CWeeklyTimerSetting)
                list.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Shred Method"

        Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove search the inner list with Object.Equals, which
        ''' CWeeklyTimerSetting does not override. They therefore match only the same instance, and
        ''' a value-equal copy is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWeeklyTimerSetting)
            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CWeeklyTimerSettingCollection
            Dim objCopy As New CWeeklyTimerSettingCollection
            For i As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares items pairwise in index order, so the same entries in a different order count
        ''' as unequal. The typed Item makes each call resolve to the value Equals of
        ''' CWeeklyTimerSetting.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the first entry whose Week matches, or Nothing if none does. The entry itself is
        ''' returned, not a copy, so changing it changes this collection.
        ''' </summary>
        Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Week = _Week Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
