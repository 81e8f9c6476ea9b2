' Holds the printer status as four strings (state, detail, error code and description) and turns
' the state into an enum value and a display string. StatusByEnum maps the state text onto
' EDevicePrinterStatus, falling back to Unknown. GetStatusDisplayString uses that mapping to
' decide whether the detail is appended. Copy and Equals cover all four strings but none of the
' derived values, which are always recomputed from State.
Namespace AdminInfo.Status

    ''' <summary>
    ''' プリンターのステータスを定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Status")> _
    Public Class CPrinterStatus

#Region "Field"
        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <remarks></remarks>
        Private myState As String = ""

        ''' <summary>
        ''' ステータス詳細
        ''' </summary>
        ''' <remarks></remarks>
        Private myDetail As String = ""

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Private myErrorCode As String = ""

        ''' <summary>
        ''' エラーコード行番号
        ''' </summary>
        ''' <remarks></remarks>
        Private myDescription As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' ステータス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property State() As String
            Get
                ' State is the only input to StatusByEnum and GetStatusDisplayString, so changing
                ' it changes both derived results.
                Return myState
            End Get
            Set(ByVal value As String)
                myState = value
            End Set
        End Property

        ''' <summary>
        ''' ステータス詳細
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Detail() As String
            Get
                ' Detail appears in the display string for every state except Ready.
                Return myDetail
            End Get
            Set(ByVal value As String)
                myDetail = value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal value As String)
                myErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード行番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal value As String)
                myDescription = value
            End Set
        End Property
#End Region

#Region "New"
        ''' <summary>
        ''' コンストラクタです
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrinterStatus
            ' Only the four stored strings are copied; the enum and display text follow
            ' automatically because they are computed from State.
            Dim mySelf As New CPrinterStatus
            With mySelf
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With
            Return mySelf
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">設定情報インスタンス</param>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrinterStatus) As Boolean
            ' Compares State, Detail, ErrorCode and Description in order and returns False at the
            ' first ordinal mismatch. A Nothing argument throws instead of returning False.
            With objInfo
                If Me.State.Equals(.State) = False Then
                    Return False
                End If
                If Me.Detail.Equals(.Detail) = False Then
                    Return False
                End If
                If Me.ErrorCode.Equals(.ErrorCode) = False Then
                    Return False
                End If
                If Me.Description.Equals(.Description) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' ステータスを EDevicePrinterStatus 列挙体で返す 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDevicePrinterStatus
            Get
                ' Nothing and the empty string are caught here, so the Select below only sees real
                ' text. The Case Else branch also yields Unknown, so every unmatched spelling ends
                ' the same way.
                If myState Is Nothing OrElse myState.Equals("") Then
                    Return EDevicePrinterStatus.Unknown
                Else
                    ' Matches the exact spellings listed. For example, "Ready" gives Ready,
                    ' "Error2" gives Error2, and any other text gives Unknown.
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
                End If
            End Get
        End Property

        ''' <summary>
        ''' ステータス列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EDevicePrinterStatus
            ''' <summary>
            ''' No values are assigned, so members number from 0. Attention is 0, the enum's
            ''' default, and Unknown is 7; an uninitialized variable of this type therefore reads
            ''' Attention, not Unknown.
            ''' </summary>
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
        ''' ステータスの表記を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStatusDisplayString() As String

            ' Only the Ready state is shown on its own; every other state, Unknown included, gets
            ' the detail in parentheses.
            If StatusByEnum = EDevicePrinterStatus.Ready Then
                Return State
            End If

            ' Concatenates state and detail. For example, State "Error1" and Detail "x" give
            ' "Error1(x)", and empty State and Detail give "()".
            Return State + "(" + Detail + ")"

        End Function

#End Region

    End Class

End Namespace
