' Represents a night-time setting: an on/off flag kept as text in PrintOn plus a start time and an
' end time. The constructor goes through the property setters to give every field a non-Nothing
' value, which Copy and Equals rely on when they call members of each field. Copy copies the flag
' and both times through CCommonTimeAccessValue.Copy. Equals compares the three fields in order
' and stops at the first difference. Option Strict On forbids implicit narrowing conversions in
' this file.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
	''' NightTime情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNightTime
        Private myPrintOn As String

        ''' <summary>
        ''' Starttime
        ''' </summary>
        ''' <remarks>CCommonTimeAccessValue Object</remarks>
        ''' <history>	2013/5/28	新規</history>
        Private myStartTime As CCommonTimeAccessValue

        ''' <summary>
        ''' Endtime
        ''' </summary>
        ''' <remarks>CCommonTimeAccessValue Object</remarks>
        ''' <history>	2013/5/28	新規</history>
        Private myEndTime As CCommonTimeAccessValue

        ''' <summary>
        ''' PrintOn（NightTimeのON/OFF設定）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintOn() As String
            Get
                Return Me.myPrintOn
            End Get
            Set(ByVal Value As String)
                Me.myPrintOn = Value
            End Set
        End Property

        ''' <summary>
        ''' Starttimeプロパティ
        ''' </summary>
        ''' <value>Starttime情報</value>
        ''' <returns>Starttime情報</returns>
        ''' <remarks></remarks>
        Public Property StartTime() As CCommonTimeAccessValue
            Get
                Return Me.myStartTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myStartTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Endtimeプロパティ
        ''' </summary>
        ''' <value>Endtime情報</value>
        ''' <returns>Endtime情報</returns>
        ''' <remarks></remarks>
        Public Property EndTime() As CCommonTimeAccessValue
            Get
                Return Me.myEndTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myEndTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' An empty PrintOn rather than Nothing lets Equals call PrintOn.Equals on a new
            ' object.
            PrintOn = ""
            StartTime = New CCommonTimeAccessValue()
            EndTime = New CCommonTimeAccessValue()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNightTime
            Dim oNightTime As New CNightTime

            With oNightTime
                .PrintOn = Me.PrintOn
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy
            End With

            ' Assigning to the function name sets the return value; clearing the local afterwards
            ' only drops the local reference and does not affect the object returned.
            Copy = oNightTime
            oNightTime = Nothing
        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNightTime) As Boolean
            ' objInfo must not be Nothing, or reading its members through With throws
            ' NullReferenceException.
            With objInfo
                ' Ordinal comparison of the flag text, so "On" and "ON" differ.
                If Not Me.PrintOn.Equals(.PrintOn) Then
                    Return False
                End If
                If Not Me.StartTime.Equals(.StartTime) Then
                    Return False
                End If
                If Not Me.EndTime.Equals(.EndTime) Then
                    Return False
                End If
            End With

            ' Reached only when all three checks pass; assigning to the function name makes the
            ' function return True when it ends.
            Equals = True
        End Function

    End Class
End Namespace
