' Holds a night-time print setting: a print-on string plus start and end times held as
' CCommonTimeAccessValue objects. Copy builds a new instance that takes both times through their
' own Copy method. Equals compares the string, then delegates each time to
' CCommonTimeAccessValue.Equals, stopping at the first difference.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNightTime

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        Private myPrintOn As String = ""
        ''' <summary>
        ''' Both time fields start as fresh objects, so Copy and Equals can call into them on a new
        ''' instance; assigning Nothing through a setter makes those calls throw.
        ''' </summary>
        Private myStartTime As CCommonTimeAccessValue = New CCommonTimeAccessValue
        Private myEndTime As CCommonTimeAccessValue = New CCommonTimeAccessValue

        ''' <summary>Skip Rest of Print</summary>
        Public Property PrintOn() As String
            Get
                Return myPrintOn
            End Get
            Set(ByVal value As String)
                myPrintOn = value
            End Set
        End Property
        ''' <summary>Start Time</summary>
        Public Property StartTime() As CCommonTimeAccessValue
            Get
                Return myStartTime
            End Get
            Set(ByVal value As CCommonTimeAccessValue)
                myStartTime = value
            End Set
        End Property
        ''' <summary>End Time</summary>
        Public Property EndTime() As CCommonTimeAccessValue
            Get
                Return myEndTime
            End Get
            Set(ByVal value As CCommonTimeAccessValue)
                myEndTime = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of CNightTime</returns>
        Public Function Copy() As CNightTime
            Dim newObj As New CNightTime
            With newObj
                .PrintOn = PrintOn
                ' Takes the results of StartTime.Copy and EndTime.Copy rather than this instance's
                ' time references.
                .StartTime = StartTime.Copy()
                .EndTime = EndTime.Copy()
            End With
            Return newObj
        End Function

#Region "Compare"
        Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
            ' objInfo must not be Nothing. The two time checks call this instance's time objects
            ' with the other's, so their outcome follows CCommonTimeAccessValue.Equals.
            With objInfo
                If Not PrintOn.Equals(.PrintOn) Then
                    Return False
                End If
                If Not StartTime.Equals(.StartTime) Then
                    Return False
                End If
                If Not EndTime.Equals(.EndTime) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region
#End Region

    End Class
End Namespace
