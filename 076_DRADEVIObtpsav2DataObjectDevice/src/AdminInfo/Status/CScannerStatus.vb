' Holds the scanner status as four strings (state, detail, error code and description) and derives
' an enum value and a display string from the state. StatusByEnum converts State into
' EDeviceScannerStatus with Unknown as the fallback. GetStatusDisplayString relies on that
' conversion to choose between the bare state and state plus detail. Copy and Equals handle the
' four stored strings only; the derived values are recomputed from State on each call.
Namespace AdminInfo.Status

    ''' <summary>
    ''' スキャナーのステータスを定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminInfo.Status")> _
    Public Class CScannerStatus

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
                ' State alone drives StatusByEnum and the display string, so setting it changes
                ' both at once.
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
                ' Shown in parentheses after the state for every state except Ready.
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

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScannerStatus
            ' Copying the four immutable strings is enough; the derived enum follows from the
            ' copied State.
            Dim mySelf As New CScannerStatus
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
        Public Overloads Function Equals(ByVal objInfo As CScannerStatus) As Boolean
            ' Checks the four fields in order with ordinal, case-sensitive comparison and returns
            ' False at the first difference. A Nothing argument throws.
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
        ''' ステータスを EDeviceScannerStatus 列挙体で返す 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
            Get
                ' Treats Nothing and the empty string as Unknown up front, which keeps the Select
                ' below to real text.
                If myState Is Nothing OrElse myState.Equals("") Then
                    Return EDeviceScannerStatus.Unknown
                Else
                    ' Only these exact spellings map to named members. For example, "NotReady"
                    ' gives NotReady, while a misspelled or unlisted value gives Unknown through
                    ' Case Else.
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
                End If
            End Get
        End Property

        ''' <summary>
        ''' ステータス列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EDeviceScannerStatus
            ''' <summary>
            ''' Members number implicitly from 0, so Attention is 0 and the type's default value,
            ''' and Unknown is 7.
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

            ' Ready is the only state printed without its detail; Unknown and every error-type
            ' state carry the detail.
            If StatusByEnum = EDeviceScannerStatus.Ready Then
                Return State
            End If

            ' Builds state plus detail in parentheses. For example, State "Caution" with Detail
            ' "y" gives "Caution(y)", and an empty state with an empty detail gives "()".
            Return State + "(" + Detail + ")"

        End Function

#End Region

    End Class

End Namespace
