' Holds a validity window, made of start and end CCommonTime values and a period string, for XML
' serialization. Copy and Equals hand the two time values to CCommonTime's own Copy and Equals,
' and treat Period as plain text.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' SNTP有効期間情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Network.Parameter")> Public Class CValidity
        Inherits System.Object

        ' From DoCIAssistNetwork
        Private myStartDateTime As New CCommonTime    ' As CCommonTime
        ''' <summary>
        ''' Both time fields are created with the object so that Copy and Equals can dereference
        ''' them on a fresh instance, while Period starts empty.
        ''' </summary>
        Private myEndDateTime As New CCommonTime      ' As CCommonTime
        Private myPeriod As String = String.Empty              ' As System.String

        Public Property StartDateTime() As CCommonTime
            Get
                Return Me.myStartDateTime
            End Get
            Set(ByVal Value As CCommonTime)
                Me.myStartDateTime = Value
            End Set
        End Property

        Public Property EndDateTime() As CCommonTime
            Get
                Return Me.myEndDateTime
            End Get
            Set(ByVal Value As CCommonTime)
                Me.myEndDateTime = Value
            End Set
        End Property

        Public Property Period() As String
            Get
                Return Me.myPeriod
            End Get
            Set(ByVal Value As String)
                Me.myPeriod = Value
            End Set
        End Property

        Public Function Copy() As CValidity
            Dim objInfo As CValidity = New CValidity
            With objInfo
                ' Each time value goes through CCommonTime.Copy instead of having its reference
                ' assigned.
                .StartDateTime = Me.StartDateTime.Copy()
                .EndDateTime = Me.EndDateTime.Copy()
                .Period = Me.Period
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' Compares the start time, then the end time, then Period (ordinally), and returns False
        ''' at the first difference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CValidity) As Boolean
            With objInfo
                ' From DoCIAssistNetwork
                If (Me.StartDateTime.Equals(.StartDateTime) = False) Then Return False
                If (Me.EndDateTime.Equals(.EndDateTime) = False) Then Return False
                If (Me.Period.Equals(.Period) = False) Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
