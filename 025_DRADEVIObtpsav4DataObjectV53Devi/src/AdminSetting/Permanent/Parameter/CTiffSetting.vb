' Holds two TIFF-related strings together with the time-of-day type CTimeValue. CTiffSetting
' copies and compares its strings directly. CTimeValue's setters parse and range-check each value
' and silently drop anything invalid, so its stored hour and minute are always canonical integer
' text, and its Copy and Equals work on those normalized strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Tiff設定
    ''' </summary>
    Public Class CTiffSetting

#Region "Members"
        ''' <summary>
        ''' Both fields start empty and accept any text; Equals compares them case-sensitively.
        ''' </summary>
        Private myAutoPaperSelect As String = ""
        Private myImagePosition As String = ""
#End Region

#Region "Properties"
        ''' <summary>自動用紙選択節</summary>
        Public Property AutoPaperSelect() As String
            Get
                Return Me.myAutoPaperSelect
            End Get
            Set(ByVal Value As String)
                Me.myAutoPaperSelect = Value
            End Set
        End Property

        ''' <summary>画像開始位置</summary>
        Public Property ImagePosition() As String
            Get
                Return Me.myImagePosition
            End Get
            Set(ByVal Value As String)
                Me.myImagePosition = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' Tiff設定情報の新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CTiffSetting
            Dim objNewInstance As New CTiffSetting
            With objNewInstance
                .AutoPaperSelect = Me.AutoPaperSelect
                .ImagePosition = Me.ImagePosition
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CTiffSetting) As Boolean
            With objInfo
                ' objInfo and both fields on this side must be non-Nothing.
                If Not Me.AutoPaperSelect.Equals(.AutoPaperSelect) Then
                    Return False
                End If
                If Not Me.ImagePosition.Equals(.ImagePosition) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class


    ''' <summary>
    ''' 時刻設定情報
    ''' </summary>
    <XmlType(TypeName:="Time")> _
    Public Class CTimeValue

#Region "Members"
        ''' <summary>時間</summary>
        Private myHour As String = "0"

        ''' <summary>分</summary>
        Private myMinute As String = "0"
#End Region

#Region "Properties"

        ''' <summary>時間</summary>
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get

            Set(ByVal value As String)
                ' Int32.TryParse rejects non-integer text, and the range check keeps only 0 to 23.
                ' On either failure the previous value stays and nothing is raised. Example: "09"
                ' is stored as "9", while "24" or "abc" leaves the hour unchanged.
                Dim ret As Integer = 0
                If Int32.TryParse(value, ret) Then
                    If (ret > -1 And ret < 24) Then
                        Me.myHour = ret.ToString
                    End If

                End If
            End Set
        End Property

        ''' <summary>分</summary>
        Public Property Minute() As String

            Get
                Return Me.myMinute
            End Get

            Set(ByVal value As String)
                ' Applies the same rule to minutes with a range of 0 to 59: "5" and "05" both
                ' store "5", and "60" is ignored.
                Dim ret As Integer = 0
                If Int32.TryParse(value, ret) Then
                    If (ret > -1 And ret < 60) Then

                        Me.myMinute = ret.ToString
                    End If

                End If
            End Set
        End Property

#End Region

#Region "Functions"
        ''' <summary>
        ''' 時刻設定情報の新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CTimeValue
            Dim objNewInstance As New CTimeValue
            With objNewInstance
                ' Assigns through the setters, which accept these values unchanged because they
                ' already passed the same checks.
                .Hour = Me.Hour
                .Minute = Me.Minute

            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CTimeValue) As Boolean
            With objInfo
                ' Because the setters normalize their input, hours set as "07" and as "7" compare
                ' equal here.
                If Not Me.hour.Equals(.hour) Then
                    Return False
                End If
                If Not Me.minute.Equals(.minute) Then
                    Return False
                End If

            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
