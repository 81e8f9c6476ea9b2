' Holds a validity window: a start time, an end time and a period string. Copy and Equals pass
' through to the two CCommonTime members. This file has no Option Strict On, so implicit narrowing
' conversions compile here.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace AdminSetting.Network.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CValidity

        ''' <summary>
        ''' 開始時間を保持するプロパティ
        ''' </summary>
        Private myStartDateTime As Device.Common.CCommonTime = New Device.Common.CCommonTime()
        Public Property StartDateTime() As v3.DataObjectV30B.Device.Common.CCommonTime
            Get
                Return myStartDateTime
            End Get
            Set(ByVal Value As v3.DataObjectV30B.Device.Common.CCommonTime)
                ' Accepts Nothing. Copy and Equals then throw when they call into this member.
                myStartDateTime = Value
            End Set
        End Property

        ''' <summary>
        ''' 終了時間を保持するプロパティ
        ''' </summary>
        Private myEndDateTime As Device.Common.CCommonTime = New Device.Common.CCommonTime()
        Public Property EndDateTime() As v3.DataObjectV30B.Device.Common.CCommonTime
            Get
                Return myEndDateTime
            End Get
            Set(ByVal Value As v3.DataObjectV30B.Device.Common.CCommonTime)
                myEndDateTime = Value
            End Set
        End Property

        ''' <summary>
        ''' 期間を保持するプロパティ
        ''' </summary>
        Private myPeriod As String = ""
        Public Property Period() As String
            Get
                Return myPeriod
            End Get
            Set(ByVal Value As String)
                myPeriod = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CValidity</returns>
        Public Function Copy() As CValidity

            ' Both times go through CCommonTime.Copy instead of being assigned, so the new object
            ' does not simply reuse these references. Period is an immutable string and is
            ' assigned as is.
            Dim v As CValidity = New CValidity()
            With v
                .StartDateTime = StartDateTime.Copy()
                .EndDateTime = EndDateTime.Copy()
                .Period = Period
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CValidity) As Boolean

            ' Checks start, then end, then period, returning False at the first difference. The
            ' times use CCommonTime.Equals, and Period uses ordinal, case-sensitive String.Equals.
            ' objInfo must not be Nothing. Object.Equals is not overridden by this method.
            With objInfo
                If Not (Me.StartDateTime.Equals(.StartDateTime)) Then Return False '開始時間
                If Not (Me.EndDateTime.Equals(.EndDateTime)) Then Return False '終了時間
                If Not (Me.Period.Equals(.Period)) Then Return False '期間
            End With

            Return True

        End Function

    End Class
End Namespace
