' Holds two On/Off switches for held box jobs as the strings Enable and PrintAndDelete, each with
' a Boolean view for code. Only the strings are serialized, since the Boolean views carry
' XmlIgnore. Both strings start empty rather than "Off", and the getters treat empty as off
' without changing the field.
Option Strict Off
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    Public Class CHoldBoxJob

        Private myEnable As String = ""
        Private myPrintAndDelete As String = ""

        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PrintAndDelete() As String
            Get
                Return myPrintAndDelete
            End Get
            Set(ByVal Value As String)
                myPrintAndDelete = Value
            End Set
        End Property

        Public Function Copy() As CHoldBoxJob
            Dim objValue As CHoldBoxJob = New CHoldBoxJob()
            With objValue
                .Enable = Enable
                .PrintAndDelete = PrintAndDelete
            End With
            Return objValue
        End Function
        Public Function Equals(ByVal objInfo As CHoldBoxJob) As Boolean
            With objInfo
                ' This is a raw string comparison: an object with Enable "" and another with "Off"
                ' are unequal, although IsEnable is False for both.
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrintAndDelete.Equals(.PrintAndDelete) Then Return False
            End With
            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty reads as False and leaves myEnable as it is; only the exact
                ' text "On" gives True, and any other text such as "on" gives False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then Return False
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writing the Boolean always stores a canonical "On" or "Off", replacing an empty
                ' value.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If

            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintAndDelete() As Boolean
            Get
                ' Follows the same rule as IsEnable: empty or Nothing means False, and only the
                ' exact text "On" means True.
                If myPrintAndDelete Is Nothing OrElse myPrintAndDelete.Length = 0 Then Return False
                If myPrintAndDelete.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPrintAndDelete = COMMON_ON
                Else
                    myPrintAndDelete = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
