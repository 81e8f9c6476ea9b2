' Holds an on/off switch and a timeout as strings for XML serialization, plus a Boolean view of
' the switch that the serializer skips. New starts at Off with a timeout of "1", and Copy and
' Equals work field by field on those two strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' WriteData ê›íËÉNÉâÉX
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWriteData
#Region "Field"
        Private myEnable As String
        Private myTimeOut As String
#End Region

        ''' <summary>
        ''' Only the exact, case-sensitive text "On" counts as enabled. "on", "" or Nothing all read
        ''' as off through IsEnable.
        ''' </summary>
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"

#Region "Properties"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
#End Region

        Public Sub New()
            myEnable = ENABLE_OFF
            myTimeOut = "1"
        End Sub

        Public Function Copy() As CWriteData
            ' Copy sets the private fields directly and overwrites the New defaults, so even
            ' Nothing values carry over to the result.
            Dim retObj As New CWriteData
            With retObj
                .myEnable = Me.myEnable
                .myTimeOut = Me.myTimeOut
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWriteData) As Boolean
            With objInfo
                ' This is an ordinal compare with this instance's strings as receiver. A Nothing
                ' Enable or TimeOut here, or a Nothing objInfo, raises NullReferenceException.
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
            End With
            Return True
        End Function

#Region "XmlIgnore (for Serialize)"
        ''' <summary>
        ''' The constant comes first in the getter, so a Nothing Enable yields False instead of
        ''' throwing.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                If ENABLE_ON.Equals(Me.Enable) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Enable = CWriteData.ENABLE_ON
                Else
                    Me.Enable = CWriteData.ENABLE_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
