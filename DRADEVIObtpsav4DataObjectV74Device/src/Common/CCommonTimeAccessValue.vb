' Stores a time-zone offset as text (enable flag, direction, hour, minute) and converts it to and
' from a compact form such as "E9_05". XmlSerializer writes only the string properties; HourValue
' and MinuteValue are integer views of the same fields. Enable is not part of the compact form, so
' an object built by CreateTimeZone2 always has Enable "True".
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 設定値用時間情報クラス
    ''' </summary>
    Public Class CCommonTimeAccessValue
        Private myEnable As String = "True"
        Private myGmtDirection As String = ""
        ''' <summary>
        ''' With these defaults and GmtDirection "", a new instance formats as "W0_00", since only
        ''' "East" gives "E".
        ''' </summary>
        Private myHour As String = "0"
        Private myMinute As String = "0"

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        Public Property GmtDirection As String
            Get
                Return myGmtDirection
            End Get
            Set(value As String)
                myGmtDirection = value
            End Set
        End Property

        Public Function Copy() As CCommonTimeAccessValue
            Dim retTime As New CCommonTimeAccessValue
            With retTime
                .Enable = Me.Enable
                .GmtDirection = Me.GmtDirection
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return retTime
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonTimeAccessValue) As Boolean
            ' objTime must not be Nothing. Comparison is ordinal on text, so Minute "0" and "00"
            ' differ even though both format as "_00".
            Dim objTime As CCommonTimeAccessValue = objInfo
            If Not Me.Enable.Equals(objTime.Enable) Then
                Return False
            ElseIf Not Me.GmtDirection.Equals(objTime.GmtDirection) Then
                Return False
            ElseIf Not Me.Hour.Equals(objTime.Hour) Then
                Return False
            ElseIf Not Me.Minute.Equals(objTime.Minute) Then
                Return False
            End If
            Return True
        End Function

        Public Property Hour As String
            Get
                Return myHour
            End Get
            Set(value As String)
                myHour = value
            End Set
        End Property

        ''' <summary>
        ''' Reading HourValue: text that IsNumeric rejects, such as "" or "x", reads as 0; "7.6" is
        ''' rounded by CInt to 8, and numeric text beyond Integer range makes CInt throw
        ''' OverflowException. MinuteValue below works the same way.
        ''' </summary>
        <XmlIgnore()> _
        Public Property HourValue As Integer
            Get
                If Microsoft.VisualBasic.IsNumeric(myHour) = False Then
                    Return 0
                End If

                Return CInt(myHour)
            End Get
            Set(value As Integer)
                myHour = CStr(value)
            End Set
        End Property

        Public Property Minute As String
            Get
                Return myMinute
            End Get
            Set(value As String)
                myMinute = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MinuteValue As Integer
            Get
                If Microsoft.VisualBasic.IsNumeric(myMinute) = False Then
                    Return 0
                End If

                Return CInt(myMinute)
            End Get
            Set(value As Integer)
                myMinute = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Only the exact text "East" gives "E"; "", "West" or "east" give "W". Minute is
        ''' left-padded to two characters, so East, "9", "5" gives "E9_05".
        ''' </summary>
        Public Function GetTimeZoneString() As String
            Dim sReturn As String

            If myGmtDirection.Equals("East") = True Then
                sReturn = "E"
            Else
                sReturn = "W"
            End If

            sReturn += myHour
            sReturn += "_"
            sReturn += myMinute.PadLeft(2, "0"c)

            Return sReturn
        End Function

        ''' <summary>
        ''' sTimeZone must not be Nothing and must contain "_" at index 1 or later with at least two
        ''' characters after it, else Substring throws ArgumentOutOfRangeException; anything not
        ''' starting with "W" is read as East.
        ''' </summary>
        Public Shared Function CreateTimeZone2(ByVal sTimeZone As String) As CCommonTimeAccessValue
            Dim objReturn As New CCommonTimeAccessValue

            If sTimeZone.StartsWith("W") Then
                objReturn.GmtDirection = "West"
            Else
                objReturn.GmtDirection = "East"
            End If

            ' For "W10_30", "_" is at index 3, so Hour is the two characters from index 1, "10",
            ' and Minute is the two after "_", "30".
            objReturn.Hour = sTimeZone.Substring(1, sTimeZone.IndexOf("_") - 1)
            objReturn.Minute = sTimeZone.Substring(sTimeZone.IndexOf("_") + 1, 2)

            Return objReturn
        End Function
    End Class
End Namespace
