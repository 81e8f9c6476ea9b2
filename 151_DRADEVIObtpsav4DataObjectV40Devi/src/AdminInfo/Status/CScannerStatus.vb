' Holds one scanner status reading as four strings (state, detail, error code, description),
' serialized by XmlSerializer under the XmlType namespace. From State it derives an enum value and
' a display string. State is the single input for StatusByEnum, which in turn selects the format
' in GetStatusDisplayString. Copy and Equals handle the four strings field by field. All four
' fields start empty, and Equals needs them to stay non-Nothing on this side.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' 装置スキャナステータス情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Status")> _
    Public Class CScannerStatus
        '状態（Attention、Caution、Error1、Error2、Fatal、NotReady、Ready）
        Private myState As String = ""
        ''' <summary>
        ''' Any text is accepted. A value outside the seven listed states is kept as is and reported
        ''' as Unknown by StatusByEnum.
        ''' </summary>
        Public Property State() As String
            Set(ByVal Value As String)
                myState = Value
            End Set
            Get
                Return myState
            End Get
        End Property
        '詳細かつ固有ID
        Private myDetail As String = ""
        Public Property Detail() As String
            Set(ByVal Value As String)
                myDetail = Value
            End Set
            Get
                Return myDetail
            End Get
        End Property
        'エラーコード
        Private myErrorCode As String = ""
        Public Property ErrorCode() As String
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
            Get
                Return myErrorCode
            End Get
        End Property
        '説明
        Private myDescription As String = ""
        Public Property Description() As String
            Set(ByVal Value As String)
                myDescription = Value
            End Set
            Get
                Return myDescription
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CScannerStatus

            ' The copy is filled through the setters. Because strings are immutable, the two
            ' instances stay independent after this returns.
            Dim objNew As New CScannerStatus()
            With objNew
                .State = State
                .Detail = Detail
                .ErrorCode = ErrorCode
                .Description = Description
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CScannerStatus) As Boolean

            ' objInfo must not be Nothing, otherwise reading .State throws NullReferenceException.
            ' Fields are compared ordinally and case-sensitively, and the first difference returns
            ' False. A Nothing value on the other side yields False, while a Nothing value on this
            ' side throws. This method is an overload with a typed parameter, not an override, so
            ' anything that calls Object.Equals still compares references.
            With objInfo
                If Not State.Equals(.State) Then
                    Return False
                ElseIf Not Detail.Equals(.Detail) Then
                    Return False
                ElseIf Not ErrorCode.Equals(.ErrorCode) Then
                    Return False
                ElseIf Not Description.Equals(.Description) Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

        '状態取得(列挙型)
        Public Enum EDeviceScannerStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            ''' <summary>
            ''' Unknown stands for every State text the Select Case does not name, including empty
            ''' and Nothing.
            ''' </summary>
            Unknown
        End Enum
        ''' <summary>
        ''' Not written by XmlSerializer because it has no setter, and it is derived afresh from
        ''' myState on each read. For example, "NotReady" maps to NotReady, "" and Nothing return
        ''' Unknown at the first check, and "Busy" reaches Case Else and returns Unknown.
        ''' </summary>
        Public ReadOnly Property StatusByEnum As EDeviceScannerStatus
            Get
                If myState Is Nothing OrElse myState.Equals("") = True Then Return EDeviceScannerStatus.Unknown
                Select Case myState
                    Case "Attention"
                        Return EDeviceScannerStatus.Attention
                    Case "Caution"
                        Return EDeviceScannerStatus.Caution
                    Case "Error1"
                        Return EDeviceScannerStatus.Error1
                    Case "Error2"
                        Return EDeviceScannerStatus.Error2
                    Case "Fatal"
                        Return EDeviceScannerStatus.Fatal
                    Case "NotReady"
                        Return EDeviceScannerStatus.NotReady
                    Case "Ready"
                        Return EDeviceScannerStatus.Ready
                    Case Else
                        Return EDeviceScannerStatus.Unknown
                End Select
            End Get
        End Property

        '状態表示文字列を返す
        Public Function GetStatusDisplayString() As String
            ' Only the Ready state is shown without Detail. For example, State "Caution" with
            ' Detail "S12" gives "Caution(S12)", and an empty State with an empty Detail gives
            ' "()".
            If Me.StatusByEnum = EDeviceScannerStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function


    End Class

End Namespace
