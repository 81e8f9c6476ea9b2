' Holds an IP filter switch, stored as the string "On" or "Off", and the list of address ranges it
' applies to. IsIPFilterAllow is a Boolean view of the same field that the serializer skips, so
' only the string reaches XML. Copy duplicates the switch and deep-copies the list. Equals
' compares the switch and looks at the lists only while filtering is on.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' IP Address Range Settings
    ''' </summary>
    <XmlType(TypeName:="IPAddressRangeSettings")> _
    Public Class CIPAddressRangeSettings
        ''' <summary>
        ''' A new instance starts with filtering off and an empty range list.
        ''' </summary>
        Private myIPFilterAllow As String = COMMON_OFF
        Private myIPAddressRangeList As New CIPAddressRangeList()
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' IP Address Range
        ''' </summary>
        Public Property IPFilterAllow() As String
            Get
                Return myIPFilterAllow
            End Get
            Set(ByVal value As String)
                myIPFilterAllow = value
            End Set
        End Property
        ''' <summary>
        ''' IP Address Range List
        ''' </summary>
        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return myIPAddressRangeList
            End Get
            Set(ByVal value As CIPAddressRangeList)
                myIPAddressRangeList = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CIPAddressRangeSettings
            Dim objCopy As New CIPAddressRangeSettings()
            With objCopy
                .IPFilterAllow = IPFilterAllow
                .IPAddressRangeList = IPAddressRangeList.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeSettings) As Boolean
            With objInfo
                ' objInfo must not be Nothing. This instance's IPFilterAllow must not be Nothing
                ' either, or this call throws.
                If Not IPFilterAllow.Equals(.IPFilterAllow) Then Return False
                ' With filtering off, the lists are ignored: two "Off" settings, one with ranges
                ' and one empty, compare equal. When this side is "On" the other side is "On" too,
                ' because the string check above has already passed.
                If IsIPFilterAllow Then
                    If Not IPAddressRangeList.Equals(.IPAddressRangeList) Then Return False
                End If
            End With
            Return True
        End Function
        ''' <summary>
        ''' Access to serialize IPFilterAllow Variable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        <XmlIgnore()> _
        Public Property IsIPFilterAllow() As Boolean
            Get
                ' Only the exact string "On" reads as True. "on", "ON", "Off", an empty string and
                ' Nothing all read as False.
                If String.IsNullOrEmpty(myIPFilterAllow) Then
                    Return False
                ElseIf myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores one of the two constants. A value such as "on" read from
                ' XML therefore becomes "Off" after being read and written back through this
                ' property.
                If value Then
                    myIPFilterAllow = COMMON_ON
                Else
                    myIPFilterAllow = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
