' Bundles the display setting for fax numbers with four fax number line settings into one object
' that is copied and compared part by part. The constructor creates all five parts. Copy and
' Equals then rely on each being non-Nothing, calling the parts' own Copy and Equals without null
' checks. The four lines are separate fields of the same type, kept in a fixed order.
Option Strict On
Option Explicit On

Namespace AdminSetting
	''' <summary>
	''' FAX設定
	''' </summary>
	''' <remarks></remarks>
    Public Class CDeviceFaxSetting

		''' <summary>
		''' 状態確認のファックス電話番号表示設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myDisplaySetting As Permanent.CFaxDisplaySetting
		''' <summary>
		''' 状態確認のファックス電話番号表示設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property DisplaySetting() As Permanent.CFaxDisplaySetting
			Set(ByVal Value As Permanent.CFaxDisplaySetting)
				myDisplaySetting = Value
			End Set
            Get
                Return myDisplaySetting
            End Get
        End Property

		''' <summary>
		''' ファックス電話番号設定1行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myLine1 As Permanent.CFaxLineSetting
		''' <summary>
		''' ファックス電話番号設定1行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Line1() As Permanent.CFaxLineSetting
			Set(ByVal Value As Permanent.CFaxLineSetting)
				' Accepts Nothing, but a later Copy or Equals on this instance would then
				' dereference it.
				myLine1 = Value
			End Set
            Get
                Return myLine1
            End Get
        End Property

		''' <summary>
		''' ファックス電話番号設定2行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myLine2 As Permanent.CFaxLineSetting
		''' <summary>
		''' ファックス電話番号設定2行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Line2() As Permanent.CFaxLineSetting
			Set(ByVal Value As Permanent.CFaxLineSetting)
				myLine2 = Value
			End Set
            Get
                Return myLine2
            End Get
        End Property

		''' <summary>
		''' ファックス電話番号設定3行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Private myLine3 As Permanent.CFaxLineSetting
		''' <summary>
		''' ファックス電話番号設定3行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Line3() As Permanent.CFaxLineSetting
			Set(ByVal Value As Permanent.CFaxLineSetting)
				myLine3 = Value
			End Set
            Get
                Return myLine3
            End Get
        End Property

		''' <summary>
		''' ファックス電話番号設定4行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
        ''' <remarks></remarks>
        Private myLine4 As Permanent.CFaxLineSetting
		''' <summary>
		''' ファックス電話番号設定4行目
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property Line4() As Permanent.CFaxLineSetting
			Set(ByVal Value As Permanent.CFaxLineSetting)
				myLine4 = Value
			End Set
            Get
                Return myLine4
            End Get
        End Property


		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' All five parts start as fresh objects, so a newly built setting can be copied and
            ' compared at once.
            myDisplaySetting = New Permanent.CFaxDisplaySetting
            myLine1 = New Permanent.CFaxLineSetting
            myLine2 = New Permanent.CFaxLineSetting
            myLine3 = New Permanent.CFaxLineSetting
            myLine4 = New Permanent.CFaxLineSetting

        End Sub

		''' <summary>
		''' データコピーを行う
		''' </summary>
		''' <returns></returns>
		''' <remarks>ディープコピーを行う</remarks>
        Public Function Copy() As CDeviceFaxSetting
            ' The constructor's fresh parts are immediately replaced by copies of this instance's
            ' parts, in the same order as the fields.
            Dim objTargetDeviceFaxSetting As CDeviceFaxSetting = New CDeviceFaxSetting
            With objTargetDeviceFaxSetting

                ' Each part's own Copy decides how far the copy goes.
                .DisplaySetting = Me.DisplaySetting.Copy
                .Line1 = Me.Line1.Copy
                .Line2 = Me.Line2.Copy
                .Line3 = Me.Line3.Copy
                .Line4 = Me.Line4.Copy

            End With

            Copy = objTargetDeviceFaxSetting
        End Function

		''' <summary>
		''' データが全てcompareDataと同じか比べる
		''' </summary>
		''' <param name="objInfo">比べる相手</param>
		''' <returns>true: 同じ false: 異なる</returns>
		''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDeviceFaxSetting) As Boolean

            ' objInfo must not be Nothing, because its members are read without a check; the first
            ' part that differs returns False and the remaining ones are skipped.
            With objInfo
                If Me.DisplaySetting.Equals(.DisplaySetting) = False Then Return False
                If Me.Line1.Equals(.Line1) = False Then Return False
                If Me.Line2.Equals(.Line2) = False Then Return False
                If Me.Line3.Equals(.Line3) = False Then Return False
                If Me.Line4.Equals(.Line4) = False Then Return False

            End With

            ' Reached only when the display setting and all four lines matched.
            Return True

        End Function

    End Class
End Namespace
