' Holds the scanner image-area part of the permanent admin settings: three string flags documented
' as "On" or "Off", and one nested AutoErase object from the Parameter namespace imported here as
' psPermanent. Copy builds a fresh instance and fills it from this one. Equals walks the same four
' properties in the same order. A property added to this class must be added to both methods, or
' copies will not carry it and comparisons will not see it.
Imports psPermanent = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------
    ''' Class	 : Device.AdminSetting.Permanent.CScannerImageArea
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Device情報のAdminSetting(Permanent)の
    ''' Scanner/イメージエリアオブジェクト
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CScannerImageArea

#Region "プロパティ"
        ''' <summary>
        ''' Starts as an empty string rather than "Off", so a new instance holds neither documented
        ''' value until a caller sets one. RepeatAdjust and AdfOuterErase start the same way.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>自動外消し($DEVICE/Admin_Setting/Permanent/ScannerImageArea/AutoOuterErase/@cmnt)
        ''' "On" -> 自動外消しあり
        ''' "Off" -> 自動外消しなし
        ''' </summary>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property

        ''' <summary>自動消し($DEVICE/Admin_Setting/Permanent/ScannerImageArea/AutoErase)</summary>
        Private myAutoErase As New psPermanent.CAutoErase()
        ''' <summary>自動消し($DEVICE/Admin_Setting/Permanent/ScannerImageArea/AutoErase)</summary>
        Public Property AutoErase() As psPermanent.CAutoErase
            Get
                Return Me.myAutoErase
            End Get
            Set(ByVal value As psPermanent.CAutoErase)
                Me.myAutoErase = value
            End Set
        End Property

        Private myRepeatAdjust As String = ""
        ''' <summary>繰り返し調整レジフォト($DEVICE/Admin_Setting/Permanent/ScannerImageArea/RepeatAdjust/@cmnt)
        ''' "On" -> 繰り返し調整レジオート有効
        ''' "Off" -> 繰り返し調整レジオート無効
        ''' </summary>
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal Value As String)
                myRepeatAdjust = Value
            End Set
        End Property

        Private myAdfOuterErase As String = ""
        ''' <summary>ADF自動外消し($DEVICE/Admin_Setting/Permanent/ScannerImageArea/AdfOuterErase/@cmnt)
        ''' "On" -> ADF自動外消しONを意味する
        ''' "Off" -> ADF自動外消しOFFを意味する
        ''' </summary>
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コピーを返します。
        ''' </summary>
        ''' <returns>コピーした自クラスインスタンス</returns>
        Public Function Copy() As CScannerImageArea
            ' The new instance already gets its own AutoErase from the field initializer, but it
            ' is replaced by AutoErase.Copy(), so the result does not hold the source's AutoErase
            ' reference. The strings are assigned directly, since .NET strings are immutable.
            Dim objProperty As New CScannerImageArea()
            With objProperty
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy()
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return objProperty
        End Function

        ''' <summary>
        ''' 自クラスと引数のインスタンスの内容が、全て等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:全て等しい false:一つでも異なる</returns>
        ''' <remarks>
        ''' 自クラスまたは引数に null があると例外が発生します。
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' Returns False at the first property that differs. String.Equals is ordinal and
            ' case-sensitive, so "on" and "On" count as different. A Nothing string on this
            ' instance raises NullReferenceException, while a Nothing string on the argument only
            ' yields False.
            With objInfo
                If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then
                    Return False
                End If

                ' The nested comparison is left entirely to AutoErase's own Equals.
                If Not Me.AutoErase.Equals(.AutoErase) Then
                    Return False
                End If

                If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then
                    Return False
                End If

                If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then
                    Return False
                End If
            End With
            Return True

        End Function

    End Class
End Namespace
