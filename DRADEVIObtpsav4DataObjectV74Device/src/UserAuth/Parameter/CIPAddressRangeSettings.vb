' Keeps the IP filter switch as an On/Off string together with the list of allowed address ranges,
' and serializes them under the XML type name IPAddressRangeSettings. IsIPFilterAllow is a Boolean
' view of the same field and is left out of the XML. Copy duplicates the list through
' CIPAddressRangeList.Copy. Equals looks at the ranges only while the filter is on.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace UserAuth.Parameter


    ''' <summary>CIPAddressRangeSettingsクラス</summary>
    <XmlType("IPAddressRangeSettings")> _
    Public Class CIPAddressRangeSettings

        ''' <summary>ON/OFF</summary>
        Private myIPFilterAllow As String = COMMON_OFF

        ''' <summary>IPAddressRangeList</summary>
        Private myIPAddressRangeList As New CIPAddressRangeList

        ''' <summary>ON/OFF Constants</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>ON/OFF Constants</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>ON/OFF</summary>
        Public Property IPFilterAllow() As String
            Get
                Return Me.myIPFilterAllow
            End Get
            Set(ByVal value As String)
                Me.myIPFilterAllow = value
            End Set
        End Property

        ''' <summary>IPAddressRangeList</summary>
        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return Me.myIPAddressRangeList
            End Get
            Set(ByVal value As CIPAddressRangeList)
                Me.myIPAddressRangeList = value
            End Set
        End Property

        ''' <summary>The class constructor creates a new instance of [CIPAddressRangeSettings].</summary>
        Public Sub New()
        End Sub

        ''' <summary>Creates a copy of this class.</summary>
        ''' <returns>A new instance, having same value of info.</returns>
        Public Function Copy() As CIPAddressRangeSettings
            'インスタンス生成
            Dim objAns As New CIPAddressRangeSettings

            ' The filter string is immutable and can be shared. The range list is replaced by its
            ' own copy, so later edits to the copy's list do not reach this instance.
            With objAns
                'ON/OFF
                .IPFilterAllow = Me.IPFilterAllow

                'IPAddressRangeList
                .IPAddressRangeList = Me.IPAddressRangeList.Copy()
            End With
            Return objAns

        End Function

        ''' <summary>Compares this class with another.</summary>
        ''' <param name="objInfo">the class to be compared.</param>
        ''' <returns>If equal to self content, True will be returned.</returns>
        Public Function Equals(ByVal objInfo As CIPAddressRangeSettings) As Boolean
            ' The On/Off strings are compared exactly, case included. Once they match, the range
            ' lists count only when this instance has the filter on, so two settings that are both
            ' Off are equal whatever their lists hold.
            With objInfo
                'ON/OFF
                If Not Me.IPFilterAllow.Equals(.IPFilterAllow) Then Return False

                'IPAddressRangeList
                If Me.IsIPFilterAllow = True AndAlso Not Me.IPAddressRangeList.Equals(.IPAddressRangeList) Then Return False

            End With
            Return True
        End Function

        ''' <summary>ON/OFF Properties(Boolean)</summary>
        <XmlIgnore()> _
        Public Property IsIPFilterAllow() As Boolean
            Get
                ' Nothing and an empty string read as off, and only the exact text On reads as on,
                ' so a stored value such as on or ON gives False.
                If String.IsNullOrEmpty(Me.myIPFilterAllow) Then
                    Return False
                End If
                If Me.myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get

            Set(ByVal value As Boolean)
                ' Writing the Boolean always stores one of the two constants, which replaces any
                ' other text that was in the field before.
                If value Then
                    Me.myIPFilterAllow = COMMON_ON
                Else
                    Me.myIPFilterAllow = COMMON_OFF
                End If

            End Set
        End Property

    End Class


End Namespace
