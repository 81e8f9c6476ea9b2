' Holds a night-time period as a PrintOn string plus start and end times, with copy and comparison
' helpers. The constructor sets every field, so a fresh instance can be copied or compared. Copy
' duplicates the times through their own Copy, and Equals checks PrintOn, start and end in that
' order.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Unlike the neighbouring setting classes it has no XmlType attribute, so XmlSerializer uses
    ''' the default type name and namespace for it.
    ''' </summary>
    Public Class CNightTime
        Private myPrintOn As String
        Private myStartTime As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue
        Private myEndTime As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue

        Public Property PrintOn() As String
            Get
                Return (myPrintOn)
            End Get
            Set(ByVal Value As String)
                myPrintOn = Value
            End Set
        End Property

        Public Property StartTime() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue
            Get
                Return (myStartTime)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue)
                myStartTime = Value
            End Set
        End Property

        Public Property EndTime() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue
            Get
                Return (myEndTime)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue)
                myEndTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Every field starts non-Nothing so that Copy and Equals can dereference them on a new
        ''' instance.
        ''' </summary>
        Public Sub New()
            myPrintOn = ""
            myStartTime = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue()
            myEndTime = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CCommonTimeAccessValue()
        End Sub

        Public Function Copy() As CNightTime

            Dim work As New CNightTime()

            With work
                .PrintOn = Me.PrintOn
                .StartTime = Me.StartTime.Copy()
                .EndTime = Me.EndTime.Copy()
            End With
            Return work
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, nor may PrintOn, StartTime or EndTime be Nothing on this
        ''' instance, since each is dereferenced. PrintOn compares ordinally and case-sensitively.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNightTime) As Boolean

            With objInfo
                If (Not Me.PrintOn.Equals(.PrintOn)) Then
                    Return (False)
                End If
                If (Not Me.StartTime.Equals(.StartTime)) Then
                    Return (False)
                End If
                If (Not Me.EndTime.Equals(.EndTime)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
