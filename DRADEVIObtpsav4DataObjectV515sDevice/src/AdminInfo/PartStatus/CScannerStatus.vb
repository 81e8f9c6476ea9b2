' Holds a scanner's status as four strings: State, Detail, ErrorCode and Description. The
' constructor sets all of them to empty, so comparisons and display never start from Nothing.
' StatusByEnum turns the State text into an enum value, treating missing or unrecognised text as
' Unknown, and GetStatusDisplayString uses that value to decide whether Detail is shown. Copy and
' Equals give a value copy and a field-by-field comparison for the XML-serialized status data.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Status

    ''' <summary>
    ''' Device.AdminInfo.ScannerStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Status")> _
    Public Class CScannerStatus
        Inherits Object

        ' ステータス
        Dim myState As String

        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        ' Detail
        Dim myDetail As String
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property


        ' ErrorCode
        Dim myErrorCode As String
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

        ' Description
        Dim myDescription As String

        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Starting every field at an empty string lets Equals call String.Equals on this
            ' instance's fields, and lets StatusByEnum treat a State that was never set as
            ' Unknown.
            Me.myState = ""
            Me.myDetail = ""
            Me.myErrorCode = ""
            Me.myDescription = ""
        End Sub

        ''' <summary>
        ''' 同じ値を格納した別インスタンスを返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerStatus
            ' インスタンスを生成
            Dim aCloneObject As New CScannerStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Assigning the string references is enough for an independent copy, because .NET
                ' strings are immutable and a later set on either instance replaces the value
                ' rather than editing it.
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With

            ' 値がコピーされたインスタンスを返す
            Return aCloneObject
        End Function

        ''' <summary>
        ''' オブジェクトの内容が同一かを判定します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean

            ' Compares exactly and case-sensitively in field order, returning False at the first
            ' mismatch. objInfo must not be Nothing, and a field set to Nothing on this instance
            ' would throw here.
            With objInfo
                ' インスタンスの内容を比較して返す
                If Not Me.State.Equals(.State) Then
                    Return False
                End If
                If Not Me.Detail.Equals(.Detail) Then
                    Return False
                End If
                If Not Me.ErrorCode.Equals(.ErrorCode) Then
                    Return False
                End If
                If Not Me.Description.Equals(.Description) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Members take the integers 0 to 7 in declaration order, so Attention is 0 and Unknown is
        ''' 7. StatusByEnum is where these values are produced from the State text.
        ''' </summary>
        Public Enum EDeviceScannerStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            Unknown
        End Enum

        ''' <summary>
        ''' スキャナのステータスを数値で取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
            Get
                ' This property is read-only, so XmlSerializer skips it; it is recomputed from
                ' myState on every read rather than stored.
                Dim myStatus As EDeviceScannerStatus

                ' The Nothing test comes first because OrElse then skips the Equals call, which
                ' would otherwise throw on a Nothing State.
                If myState Is Nothing OrElse myState.Equals("") Then
                    ' ステータスが設定されていない　はUnknown
                    myStatus = EDeviceScannerStatus.Unknown
                Else
                    ' Only the seven listed spellings map to their own member; any other text,
                    ' such as "Unknown" or "Busy", falls to Case Else.
                    Select Case myState
                        Case "Attention"
                            myStatus = EDeviceScannerStatus.Attention
                        Case "Caution"
                            myStatus = EDeviceScannerStatus.Caution
                        Case "Error1"
                            myStatus = EDeviceScannerStatus.Error1
                        Case "Error2"
                            myStatus = EDeviceScannerStatus.Error2
                        Case "Fatal"
                            myStatus = EDeviceScannerStatus.Fatal
                        Case "NotReady"
                            myStatus = EDeviceScannerStatus.NotReady
                        Case "Ready"
                            myStatus = EDeviceScannerStatus.Ready
                        Case Else
                            ' 不明値　はUnknown
                            myStatus = EDeviceScannerStatus.Unknown
                    End Select
                End If

                Return myStatus
            End Get
        End Property

        Public Function GetStatusDisplayString() As String
            ' For example, State "Ready" gives "Ready", State "Error1" with Detail "Jam" gives
            ' "Error1(Jam)", and an empty State with an empty Detail counts as Unknown and gives
            ' "()".
            If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function
    End Class

End Namespace
