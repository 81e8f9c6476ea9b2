' Holds one scanner status record as four strings (state keyword, detail, error code, description)
' and derives from the state keyword an enum value and a display string. The constructor fills
' every field with "", Copy builds a fresh instance field by field, and Equals compares the same
' four fields in the same order. Because the three must stay in step, a new field has to be added
' to all of them. The XmlType attribute gives XmlSerializer the XML namespace for this type.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' スキャナの状態情報（詳細）を格納するクラスです。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    <XmlType(Namespace:="DataObjectV345.Device.AdminInfo.Status")> _
    Public Class CScannerStatus


        ' スキャナ状態キーワード
        Enum EDeviceScannerStatus
            ''' <summary>要注意</summary>
            Attention
            ''' <summary>注意</summary>
            Caution
            ''' <summary>故障1</summary>
            Error1
            ''' <summary>故障2</summary>
            Error2
            ''' <summary>致命的な故障</summary>
            Fatal
            ''' <summary>準備未完了</summary>
            NotReady
            ''' <summary>準備完了</summary>
            Ready
            ''' <summary>不明</summary>
            Unknown
        End Enum


#Region " 内部変数定義 "
        ''' <summary>
        ''' None of these is Nothing after construction unless a caller assigns Nothing through a
        ''' setter; StatusByEnum reads myState directly, and Equals reads all four through the
        ''' properties.
        ''' </summary>
        Private myState As String
        Private myDetail As String
        Private myErrorCode As String
        Private myDescription As String
#End Region

#Region " プロパティ定義 "
        ''' <summary>
        ''' スキャナの状態を取得するか、設定します。
        ''' </summary>
        ''' <value>スキャナの状態。</value>
        ''' <returns>スキャナの状態を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property State() As String
            Get
                Return myState
            End Get
            Set(ByVal Value As String)
                myState = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナの状態詳細を取得するか、設定します。
        ''' </summary>
        ''' <value>スキャナの状態詳細。</value>
        ''' <returns>スキャナの状態詳細を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Detail() As String
            Get
                Return myDetail
            End Get
            Set(ByVal Value As String)
                myDetail = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナのエラーコードを取得するか、設定します。
        ''' </summary>
        ''' <value>スキャナのエラーコード。</value>
        ''' <returns>スキャナのエラーコードを返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property ErrorCode() As String
            Get
                Return myErrorCode
            End Get
            Set(ByVal Value As String)
                myErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナの状態説明文を取得するか、設定します。
        ''' </summary>
        ''' <value>スキャナの状態説明文。</value>
        ''' <returns>スキャナの状態説明文を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Property Description() As String
            Get
                Return myDescription
            End Get
            Set(ByVal Value As String)
                myDescription = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャナの状態情報をenumにして取得します。
        ''' </summary>
        ''' <value>スキャナの状態情報（enum）。</value>
        ''' <returns>スキャナの状態情報（enum）を返します。</returns>
        ''' <remarks>
        ''' </remarks>
        Public ReadOnly Property StatusByEnum() As EDeviceScannerStatus
            Get
                ' Guards Nothing before the Select so an unset or cleared state reports Unknown
                ' without reaching the keyword comparison; "" gets the same result.
                If myState Is Nothing OrElse _
                   myState.Equals("") Then
                    Return EDeviceScannerStatus.Unknown
                End If

                ' Each keyword maps to the enum member of the same name; for example "NotReady"
                ' returns NotReady, while "Busy" or any other unlisted text falls to Case Else and
                ' returns Unknown, the same as an empty state.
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
#End Region

#Region " コンストラクタ/デストラクタ "
        ''' <summary>コンストラクタです。</summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            ' XmlSerializer needs a public parameterless constructor to rebuild this type, and
            ' starting from "" keeps Equals and GetStatusDisplayString from meeting Nothing on a
            ' fresh instance.
            myState = ""
            myDetail = ""
            myErrorCode = ""
            myDescription = ""
        End Sub
#End Region

#Region " パブリックメソッド "
        ''' <summary>
        ''' インスタンスの内容をコピーした新しいインスタンスを作成します。
        ''' </summary>
        ''' <returns>新しく作成されたインスタンス。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CScannerStatus
            ' Copy goes through the property setters; since strings are immutable, the new
            ' instance shares no state that a later set on either side could change.
            Dim objInfo As New CScannerStatus
            With objInfo
                .State = Me.State
                .Detail = Me.Detail
                .ErrorCode = Me.ErrorCode
                .Description = Me.Description
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 引数と現在のインスタンスが等しいかを表す値を返します。
        ''' </summary>
        ''' <param name="objInfo">比較する対象のインスタンス。</param>
        ''' <returns>同値の場合 True、等しくない場合 False。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shadows Function Equals(ByVal objInfo As CScannerStatus) As Boolean
            ' Checks stop at the first differing field and use ordinal, case-sensitive
            ' String.Equals, so "ready" and "Ready" differ. objInfo must not be Nothing, and
            ' neither may this instance's fields, since each check calls Equals on them; a Nothing
            ' field on objInfo just returns False.
            With objInfo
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
        ''' スキャナ状態を取得します。
        ''' </summary>
        ''' <returns>スキャナ状態。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetStatusDisplayString() As String
            ' StatusByEnum re-parses State here, so a state of "Ready" shows as "Ready" with no
            ' Detail.
            If StatusByEnum = EDeviceScannerStatus.Ready Then
                Return State
            End If
            ' Every other state, Unknown included, appends Detail in parentheses: "Fatal" with
            ' Detail "X" gives "Fatal(X)", and an empty state with an empty Detail gives "()".
            Return State & "(" & Detail & ")"
        End Function
#End Region

    End Class

End Namespace
