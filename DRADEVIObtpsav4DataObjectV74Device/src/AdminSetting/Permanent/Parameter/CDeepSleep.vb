Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    '''   「ディープスリープ設定」パラメタクラス
    ''' </summary>
    <XmlType(TypeName:="DeepSleep")> _
    Public Class CDeepSleep

        ''' <summary>コマンド値 - High</summary>
        Public Const COMM_HIGH As String = "High"

        ''' <summary>コマンド値 - Normal</summary>
        Public Const COMM_NORMAL As String = "Normal"

        ''' <summary>コマンド値 - Off</summary>
        Public Const COMM_OFF As String = "Off"

        ''' <summary>共通値 - On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>共通値 - Off</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>ディープスリープ設定</summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>
        ''' Stored as "On" or "Off" text, and a new object starts Off. COMM_OFF and COMMON_OFF are
        ''' both "Off".
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

		''' <summary> 拡張ディープスリープ </summary>
        Private myExtendedEnable As String = COMM_NORMAL
		''' <summary>
		''' A new object starts at Normal (COMM_NORMAL).
		''' </summary>
		Public Property ExtendedEnable() As String
			Get
                Return myExtendedEnable
			End Get
            Set(ByVal value As String)
                myExtendedEnable = value
            End Set
		End Property

#Region " コンストラクタとデストラクタ "
        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDeepSleep
            Dim objInfo As New CDeepSleep
            With objInfo
                ' Both settings are copied, and Equals compares both.
                .Enable = Me.Enable
                .ExtendedEnable = Me.ExtendedEnable
            End With
            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeepSleep) As Boolean
            With objInfo            
				' Enable and ExtendedEnable are both compared. objInfo must not be Nothing.
				If String.Equals(Me.Enable, .Enable) = False Then
					Return False
				End If
				If Me.ExtendedEnable.Equals(.ExtendedEnable) = False Then   '比較対象が異なった場合
					Return False
				End If
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        '''     ON/OFF
        ''' </summary>
        ''' <value>ON＝True</value>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' A read replaces Nothing or empty text with "Off" in the field, so reading
                ' changes what Enable returns afterwards.
                If myEnable Is Nothing OrElse myEnable = String.Empty Then myEnable = COMMON_OFF
                ' Case-sensitive: only the exact text "On" is True. "on" or "ON" reads as off.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two common values, so a value set here always reads back the
                ' same.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class


    ''' <summary>
    '''     「BOX文書削除設定」パラメタクラス
    ''' </summary>
    Public Class CDeleteBoxDocument

        ''' <summary>共通値 - On</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通値 - Off</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>LifeTime値 - Off</summary>
        Public Const LIFETIME_OFF As String = "Off"
        ''' <summary>LifeTime値 - 1day</summary>
        Public Const LIFETIME_DAY1 As String = "Day1"
        ''' <summary>LifeTime値 - 2day</summary>
        Public Const LIFETIME_DAY2 As String = "Day2"
        ''' <summary>LifeTime値 - 3day</summary>
        Public Const LIFETIME_DAY3 As String = "Day3"
        ''' <summary>LifeTime値 - 7day</summary>
        Public Const LIFETIME_DAY7 As String = "Day7"
        ''' <summary>LifeTime値 - 30day</summary>
        Public Const LIFETIME_DAY30 As String = "Day30"
        ''' <summary>LifeTime値 - AnyValue</summary>
        Public Const LIFETIME_ANYVALUE As String = "AnyValue"

        ''' <summary>ON/OFF</summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>ON/OFF</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>LifeTime</summary>
        Private myLifeTime As String = ""
        ''' <summary>LifeTime</summary>
        ''' <remarks>フォルダ別設定を行わない場合はNullもしくは””とする。この場合、OFF扱い</remarks>
        Public Property LifeTime() As String
            Get
                ' LIFETIME_OFF and COMMON_OFF are the same text "Off". A new object starts with
                ' empty LifeTime.
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property

        ''' <summary>AnyValue</summary>
        Private myAnyValue As String = ""
        ''' <summary>AnyValue</summary>
        ''' <remarks>LifeTimeが”AnyValue”のとき有効な値</remarks>
        Public Property AnyValue() As String
            Get
                Return myAnyValue
            End Get
            Set(ByVal value As String)
                myAnyValue = value
            End Set
        End Property

#Region " コンストラクタとデストラクタ "
        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub
#End Region
         
#Region "メソッド "
        ''' <summary>このオブジェクトの内容を別のオブジェクトにコピーする.</summary>
        Public Function Copy() As CDeleteBoxDocument
            Dim objInfo As New CDeleteBoxDocument
            With objInfo
                .Enable = Me.Enable
                .LifeTime = Me.LifeTime
                .AnyValue = Me.AnyValue
            End With
            Return objInfo
        End Function


        ''' <summary>プロパティ比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CDeleteBoxDocument) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and none of the three values may be Nothing.
                ' AnyValue is compared even when LifeTime is not "AnyValue", so a leftover value
                ' makes two settings unequal.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.LifeTime.Equals(.LifeTime) = False Then Return False
                If Me.AnyValue.Equals(.AnyValue) = False Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        '''     ON/OFF : boolプロパティ時にON/OFF判定
        ''' </summary>
        ''' <value>ON＝True</value>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Same as CDeepSleep: a read writes "Off" into an empty field, and only the exact
                ' text "On" is True.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then myEnable = COMMON_OFF
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class


    ''' <summary>
    '''     「Touch and Print文書削除設定」パラメタクラス
    ''' </summary>
    Public Class CDeleteTouchAndPrint

        ''' <summary>共通値 - On</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>共通値 - Off</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>Interval値 - 1day</summary>
        Public Const INTERVAL_DAY1 As String = "Day1"
        ''' <summary>Interval値 - 2day</summary>
        Public Const INTERVAL_DAY2 As String = "Day2"
        ''' <summary>Interval値 - 3day</summary>
        Public Const INTERVAL_DAY3 As String = "Day3"
        ''' <summary>Interval値 - 7day</summary>
        Public Const INTERVAL_DAY7 As String = "Day7"
        ''' <summary>Interval値 - 30day</summary>
        Public Const INTERVAL_DAY30 As String = "Day30"
        ''' <summary>Interval値 - AnyValue</summary>
        Public Const INTERVAL_ANYVALUE As String = "AnyValue"

        ''' <summary>ON/OFF</summary>
        Private myEnable As String = COMMON_OFF
        ''' <summary>ON/OFF</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Interval</summary>
        Private myInterval As String = ""
        ''' <summary>Interval</summary>
        Public Property Interval() As String
            Get
                ' A new object starts with an empty Interval. No Interval constant stands for off.
                Return myInterval
            End Get
            Set(ByVal value As String)
                myInterval = value
            End Set
        End Property

        ''' <summary>AnyValue</summary>
        Private myAnyValue As String = ""
        ''' <summary>AnyValue</summary>
        ''' <remarks>Intervalが”AnyValue”のとき有効な値</remarks>
        Public Property AnyValue() As String
            Get
                Return myAnyValue
            End Get
            Set(ByVal value As String)
                myAnyValue = value
            End Set
        End Property

#Region " コンストラクタとデストラクタ "
        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub
#End Region
        
#Region "メソッド "
        ''' <summary>このオブジェクトの内容を別のオブジェクトにコピーする.</summary>
        Public Function Copy() As CDeleteTouchAndPrint
            Dim objInfo As New CDeleteTouchAndPrint
            With objInfo
                .Enable = Me.Enable
                .Interval = Me.Interval
                .AnyValue = Me.AnyValue
            End With
            Return objInfo
        End Function


        ''' <summary>プロパティ比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CDeleteTouchAndPrint) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                ' AnyValue is compared even when Interval is not "AnyValue". objInfo must not be
                ' Nothing.
                If Me.Interval.Equals(.Interval) = False Then Return False
                If Me.AnyValue.Equals(.AnyValue) = False Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        '''     ON/OFF : boolプロパティ時にON/OFF判定
        ''' </summary>
        ''' <value>ON＝True</value>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' A read writes "Off" back into an empty field. The match with "On" is
                ' case-sensitive.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then myEnable = COMMON_OFF
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class


    ''' <summary>
    '''   濃度 - 濃度シフト情報
    ''' </summary>
    Public Class CDensityShift

        ''' <summary>文字/写真</summary>
        Private myTextPhot As String = ""
        ''' <summary>
        ''' The four density values are text, and nothing here checks their range.
        ''' </summary>
        Public Property TextPhot() As String
            Get
                Return myTextPhot
            End Get
            Set(ByVal value As String)
                myTextPhot = value
            End Set
        End Property

        ''' <summary>文字</summary>
        Private myText As String = ""
        Public Property Text() As String
            Get
                Return myText
            End Get
            Set(ByVal value As String)
                myText = value
            End Set
        End Property

        ''' <summary>写真</summary>
        Private myPhoto As String = ""
        Public Property Photo() As String
            Get
                Return myPhoto
            End Get
            Set(ByVal value As String)
                myPhoto = value
            End Set
        End Property

        ''' <summary>Pencil</summary>
        Private myPencil As String = ""
        Public Property Pencil() As String
            Get
                Return myPencil
            End Get
            Set(ByVal value As String)
                myPencil = value
            End Set
        End Property

#Region " コンストラクタとデストラクタ "


        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDensityShift
            Dim objInfo As New CDensityShift

            With objInfo
                .TextPhot = TextPhot
                .Text = Text
                .Photo = Photo
                .Pencil = Pencil
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDensityShift) As Boolean

            ' objInfo must not be Nothing, and none of this object's four values may be Nothing.
            ' The comparison is ordinal, so "1" and "01" differ.
            With objInfo
                If Me.TextPhot.Equals(.TextPhot) = False Then
                    Return False
                End If
                If Me.Text.Equals(.Text) = False Then
                    Return False
                End If
                If Me.Photo.Equals(.Photo) = False Then
                    Return False
                End If
                If Me.Pencil.Equals(.Pencil) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
