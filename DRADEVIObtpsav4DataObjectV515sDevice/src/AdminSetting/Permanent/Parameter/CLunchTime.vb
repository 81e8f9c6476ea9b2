' Holds an enable flag as text plus an on time and an off time, each a
' Common.CCommonTimeAccessValue. Copy duplicates the flag and calls Copy on both times, and Equals
' hands the time comparisons to that type. The XML-ignored IsEnable property reads and writes the
' same text field as a Boolean, so the serialized Enable string and IsEnable always reflect one
' value.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    Public Class CLunchTime
        Private myEnable As String
        Private myOnTime As Common.CCommonTimeAccessValue
        Private myOffTime As Common.CCommonTimeAccessValue

        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ON時間
        ''' </summary>
        Public Property OnTime() As Common.CCommonTimeAccessValue
            Get
                Return myOnTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOnTime = value
            End Set
        End Property

        ''' <summary>
        ''' OFF時間
        ''' </summary>
        Public Property OffTime() As Common.CCommonTimeAccessValue
            Get
                Return myOffTime
            End Get
            Set(ByVal value As Common.CCommonTimeAccessValue)
                myOffTime = value
            End Set
        End Property

        Public Sub New()
            ' CStr(False) yields "False", the same spelling IsEnable's setter writes, so the
            ' default and values set through IsEnable compare alike in Equals.
            myEnable = CStr(False)
            myOnTime = New Common.CCommonTimeAccessValue
            myOffTime = New Common.CCommonTimeAccessValue
        End Sub

        Public Function Copy() As CLunchTime
            Dim objCopyDest As New CLunchTime

            With objCopyDest
                .Enable = Me.Enable
                ' Each time is copied through its own Copy rather than assigned by reference.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLunchTime) As Boolean
            With objInfo
                ' Exact text match: "False" and "false" differ here even though CBool reads both
                ' as False.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.OnTime.Equals(.OnTime) = False Then Return False
                If Me.OffTime.Equals(.OffTime) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 有効 Enable/Disable
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text; "True" or "False" in any letter case works, but a
                ' string that is not a Boolean throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

    End Class

End Namespace
