' Holds a validity window as two CCommonTime values, start and end, plus a Period string. The
' constructor creates both time objects and an empty Period. Copy asks each CCommonTime for its
' own Copy. Equals defers to CCommonTime.Equals for the two times before comparing Period as an
' ordinal string.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CValidity

#Region "Member"
    Private myStartDateTime As CCommonTime
    Private myEndDateTime As CCommonTime
    Private myPeriod As String

#End Region

#Region "DataProperty"

    Public Property StartDateTime() As CCommonTime
        Get
            Return Me.myStartDateTime
        End Get
        Set(ByVal value As CCommonTime)
            ' The setters accept Nothing, but a Nothing start or end time makes Copy and Equals
            ' throw NullReferenceException when they call methods on it.
            Me.myStartDateTime = value
        End Set
    End Property

    Public Property EndDateTime() As CCommonTime
        Get
            Return Me.myEndDateTime
        End Get
        Set(ByVal value As CCommonTime)
            Me.myEndDateTime = value
        End Set
    End Property

    Public Property Period() As String
        Get
            Return Me.myPeriod
        End Get
        Set(ByVal value As String)
            Me.myPeriod = value
        End Set
    End Property

#End Region

#Region "Method"

    Public Sub New()
        Me.myStartDateTime = New CCommonTime
        Me.myEndDateTime = New CCommonTime
        Me.myPeriod = ""
    End Sub

#Region "Copy"
    ''' <summary>
    ''' インスタンス複製
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CValidity

        'インスタンス生成
        Dim objCopy As New CValidity

        With objCopy
            ' Each time is taken from CCommonTime.Copy instead of reusing the reference this
            ' instance holds.
            .StartDateTime = Me.StartDateTime.Copy()
            .EndDateTime = Me.EndDateTime.Copy()
            .Period = Me.Period
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' メンバごと比較 
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト(CValidity)</param>
    ''' <returns>false:不一致、true:一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CValidity) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CValidity = objInfo

        ' objInfo must not be Nothing. The times are checked before Period, so a differing
        ' StartDateTime returns False without looking at the rest.
        If Me.StartDateTime.Equals(objComp.StartDateTime) = False Then
            Return False
        End If

        If Me.EndDateTime.Equals(objComp.EndDateTime) = False Then
            Return False
        End If

        If Me.Period.Equals(objComp.Period) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True

    End Function

#End Region

#End Region

End Class
End Namespace
