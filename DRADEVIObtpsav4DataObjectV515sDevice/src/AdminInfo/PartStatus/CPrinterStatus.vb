' Holds a printer's State, Detail, ErrorCode and Description strings, all set to empty in the
' constructor, with Copy and field-wise Equals like the other status classes. StatusByEnum turns
' the free-form State text into an EDevicePrinterStatus value, mapping a missing, empty or
' unrecognised State to Unknown. GetStatusDisplayString uses that value to decide whether Detail
' is appended in parentheses. Option Strict Off allows implicit narrowing conversions in this
' file.
Option Strict Off
Option Explicit On
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Status

    ''' <summary>
    ''' Device.AdminInfo.PrnterStatusの型定義
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus
        Inherits Object

        ''' <summary>
        ''' Dim at class level declares a Private field. State is the only field that StatusByEnum
        ''' reads.
        ''' </summary>
        Dim myState As String
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property


        Dim myDetail As String
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property


        Dim myErrorCode As String
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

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
            ' Empty strings rather than Nothing let Equals call String.Equals on every field of a
            ' new instance without a null check.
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
        Public Function Copy() As CPrinterStatus
            ' インスタンスを生成
            Dim aCloneObject As New CPrinterStatus

            ' このインスタンス値をコピー
            With aCloneObject
                ' Copying the string references is enough because strings are immutable.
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
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean

            ' objInfo must not be Nothing. Fields are compared ordinally in the order State,
            ' Detail, ErrorCode, Description, and the first mismatch returns False.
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
        ''' Without explicit values the members number from 0 in declaration order, Attention 0
        ''' through Unknown 7. Reordering them changes the numbers that callers may have stored.
        ''' </summary>
        Public Enum EDevicePrinterStatus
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
        ''' プリンタのステータスを数値で取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
                Dim myStatus As EDevicePrinterStatus

                ' The Nothing test comes first, so the Equals call never runs on a null State.
                If myState Is Nothing OrElse myState.Equals("") Then
                    ' ステータスが設定されていない　はUnknown
                    myStatus = EDevicePrinterStatus.Unknown
                Else
                    ' Only the seven listed texts map to their own members. Any other text,
                    ' including the literal "Unknown", falls into Case Else.
                    Select Case myState
                        Case "Attention"
                            myStatus = EDevicePrinterStatus.Attention
                        Case "Caution"
                            myStatus = EDevicePrinterStatus.Caution
                        Case "Error1"
                            myStatus = EDevicePrinterStatus.Error1
                        Case "Error2"
                            myStatus = EDevicePrinterStatus.Error2
                        Case "Fatal"
                            myStatus = EDevicePrinterStatus.Fatal
                        Case "NotReady"
                            myStatus = EDevicePrinterStatus.NotReady
                        Case "Ready"
                            myStatus = EDevicePrinterStatus.Ready
                        Case Else
                            ' 不明値　はUnknown
                            myStatus = EDevicePrinterStatus.Unknown
                    End Select
                End If

                Return myStatus
            End Get
        End Property

        ''' <summary>
        ''' Example: State "Ready" returns "Ready" unchanged, and State "Fatal" with an empty Detail
        ''' returns "Fatal()". An empty State maps to Unknown and returns "()".
        ''' </summary>
        Public Function GetStatusDisplayString() As String
            If Me.StatusByEnum = EDevicePrinterStatus.Ready Then
                Return Me.State
            Else
                ' Concatenation with & treats a Nothing State or Detail as an empty string, so
                ' this branch does not throw on Nothing fields.
                Return Me.State & "(" & Me.Detail & ")"
            End If
        End Function
    End Class

End Namespace
