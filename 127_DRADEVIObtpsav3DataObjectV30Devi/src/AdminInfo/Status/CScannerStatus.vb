' Carries four scanner status strings in an XML-serializable form, and turns State into an
' EDeviceScannerStatus value and a display string. StatusByEnum reads the backing field and
' matches it against seven known texts, returning Unknown for Nothing, an empty string or anything
' else. GetStatusDisplayString branches on that result. Copy and Equals handle only the four
' stored strings, since the enum value is recomputed from State on each read.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' Only the read/write properties are serialized; XmlSerializer leaves out the read-only
    ''' StatusByEnum.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Status")> _
    Public Class CScannerStatus

        '----------------------------------------------------------------
        ' プロパティ
        '----------------------------------------------------------------
        Public Property State() As String
            Get
                Return mysState
            End Get
            Set(ByVal Value As String)
                mysState = Value
            End Set
        End Property
        Public Property Detail() As String
            Get
                Return mysDetail
            End Get
            Set(ByVal Value As String)
                mysDetail = Value
            End Set
        End Property
        Public Property ErrorCode() As String
            Get
                Return mysErrorCode
            End Get
            Set(ByVal Value As String)
                mysErrorCode = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return mysDescription
            End Get
            Set(ByVal Value As String)
                mysDescription = Value
            End Set
        End Property
        ''' <summary>
        ''' With these empty defaults, a new instance maps to Unknown and compares without hitting
        ''' Nothing.
        ''' </summary>
        Private mysState As String = ""
        Private mysDetail As String = ""
        Private mysErrorCode As String = ""
        Private mysDescription As String = ""
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
            Get
                ' Select Case True tests each Case in order, so the empty check runs before any
                ' text match.
                Select Case True
                    Case (Me.mysState Is Nothing) OrElse (Me.mysState.Equals(""))
                        Return EDeviceScannerStatus.Unknown
                    Case Else
                        ' For example, State "NotReady" returns NotReady, and "Offline", which is
                        ' not listed, returns Unknown.
                        Select Case Me.mysState
                            Case "Attention" : Return EDeviceScannerStatus.Attention
                            Case "Caution" : Return EDeviceScannerStatus.Caution
                            Case "Error1" : Return EDeviceScannerStatus.Error1
                            Case "Error2" : Return EDeviceScannerStatus.Error2
                            Case "Fatal" : Return EDeviceScannerStatus.Fatal
                            Case "NotReady" : Return EDeviceScannerStatus.NotReady
                            Case "Ready" : Return EDeviceScannerStatus.Ready
                            Case Else : Return EDeviceScannerStatus.Unknown
                        End Select
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Unknown is the catch-all value and sits last, numbered 7, with Attention at 0.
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
        '----------------------------------------------------------------
        ' コンストラクタ
        '----------------------------------------------------------------
        Public Sub New()

        End Sub
        '----------------------------------------------------------------
        ' 複製メソッド	：自身の複製を作成し返す
        '----------------------------------------------------------------
        Public Function Copy() As CScannerStatus
            ' Four string assignments; the result changes independently of this instance.
            Dim objStCopy As New CScannerStatus
            With objStCopy
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With
            Return objStCopy
        End Function
        '----------------------------------------------------------------
        ' 同一性エバリュエータ	：受信した情報が同じかどうかを返す
        '----------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
            ' Passing Nothing throws NullReferenceException, since objInfo's members are read
            ' directly.
            With objInfo
                ' Valueを比較する()
                If Not (Me.State.Equals(.State)) Then Return False
                If Not (Me.Detail.Equals(.Detail)) Then Return False
                If Not (Me.ErrorCode.Equals(.ErrorCode)) Then Return False
                If Not (Me.Description.Equals(.Description)) Then Return False
            End With
            Return True
        End Function

        Public Function GetStatusDisplayString() As String
            ' Only Ready shows State alone.
            If Me.StatusByEnum = EDeviceScannerStatus.Ready Then Return Me.State
            ' Every other value appends Detail in parentheses: State "Caution" with Detail "Cover"
            ' yields "Caution(Cover)"; Unknown states do too, even when State is "".
            Return Me.State + "(" + Me.Detail + ")"
        End Function
    End Class

End Namespace
