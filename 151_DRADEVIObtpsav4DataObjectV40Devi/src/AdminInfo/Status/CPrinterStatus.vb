' Holds one printer status reading as four strings (state, detail, error code, description) that
' XmlSerializer can write and read under the namespace set by XmlType. From State it derives an
' enum value and a display string. State feeds StatusByEnum, and StatusByEnum chooses the format
' used by GetStatusDisplayString, so an empty or unrecognised State text affects both. Copy and
' Equals work field by field on the four strings. All four start as empty strings, and Equals
' relies on them staying non-Nothing on this side.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' 装置プリンタステータス情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus
        '状態（Attention、Caution、Error1、Error2、Fatal、NotReady、Ready）
        Private myState As String = ""
        ''' <summary>
        ''' Stored exactly as given, with no check against the listed values. Text outside that list
        ''' is not rejected here; it only shows up as Unknown in StatusByEnum.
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
        Public Function Copy() As CPrinterStatus

            ' Each value is copied through the public setters. Strings are immutable, so a later
            ' change to either object never shows in the other.
            Dim objNew As New CPrinterStatus()
            With objNew
                .State = State
                .Detail = Detail
                .ErrorCode = ErrorCode
                .Description = Description
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CPrinterStatus) As Boolean

            ' objInfo must not be Nothing, or reading its members throws NullReferenceException.
            ' String.Equals is ordinal and case-sensitive, so "Ready" and "ready" differ. A
            ' Nothing field on the other side gives False, but a Nothing field on this side
            ' throws. This typed overload does not override Object.Equals, so code that holds the
            ' object as Object still compares references.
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
        Public Enum EDevicePrinterStatus
            Attention
            Caution
            Error1
            Error2
            Fatal
            NotReady
            Ready
            ''' <summary>
            ''' Unknown has no matching State text. It is the value returned for empty, Nothing and
            ''' unrecognised states.
            ''' </summary>
            Unknown
        End Enum
        ''' <summary>
        ''' Read-only, so XmlSerializer leaves it out. It is recomputed from myState on every read.
        ''' For example, State "Fatal" gives Fatal, and State "" or Nothing gives Unknown before the
        ''' Select Case runs. State "Offline" falls through to Case Else and also gives Unknown.
        ''' </summary>
        Public ReadOnly Property StatusByEnum As EDevicePrinterStatus
            Get
                If myState Is Nothing OrElse myState.Equals("") = True Then Return EDevicePrinterStatus.Unknown
                Select Case myState
                    Case "Attention"
                        Return EDevicePrinterStatus.Attention
                    Case "Caution"
                        Return EDevicePrinterStatus.Caution
                    Case "Error1"
                        Return EDevicePrinterStatus.Error1
                    Case "Error2"
                        Return EDevicePrinterStatus.Error2
                    Case "Fatal"
                        Return EDevicePrinterStatus.Fatal
                    Case "NotReady"
                        Return EDevicePrinterStatus.NotReady
                    Case "Ready"
                        Return EDevicePrinterStatus.Ready
                    Case Else
                        Return EDevicePrinterStatus.Unknown
                End Select
            End Get
        End Property

        '状態表示文字列を返す
        Public Function GetStatusDisplayString() As String
            ' Only Ready shows the bare State. Every other value, Unknown included, gets Detail in
            ' parentheses. For example, State "Error1" with Detail "E100" gives "Error1(E100)",
            ' and State "" with Detail "" gives "()".
            If Me.StatusByEnum = EDevicePrinterStatus.Ready Then
                Return Me.State
            Else
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function


    End Class

End Namespace
