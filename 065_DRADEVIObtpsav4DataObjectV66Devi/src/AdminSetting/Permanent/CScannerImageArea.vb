' Holds image-area settings for the scanner interface: three free-form strings for automatic outer
' erase, binding-position type and ADF outer erase width, plus one nested auto-erase object. Copy
' assigns the strings directly and clones the nested object through its Copy. Equals compares the
' four members in order and returns at the first mismatch.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 本体のスキャナIF用 (CScannerImageArea)
    ''' </summary>
    Public Class CScannerImageArea
#Region "自動余白消し"
        ''' <summary>
        ''' Starts as "". No constants are defined for it, so any text is accepted.
        ''' </summary>
        Private myAutoOuterErase As String = ""
        ''' <summary>
        ''' 自動余白消し
        ''' </summary>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal Value As String)
                myAutoOuterErase = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Created eagerly. Copy and Equals call AutoErase.Copy and AutoErase.Equals, so assigning
        ''' Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private myAutoErase As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoErase
        ''' <summary>
        ''' 余白自動検出
        ''' </summary>
        Public Property AutoErase() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CAutoErase)
                myAutoErase = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "", like the other strings in this class, and any text is accepted.
        ''' </summary>
        Private myRepeatAdjust As String = ""
        ''' <summary>
        ''' 原稿のとじ位置のタイプ 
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
        ''' <summary>
        ''' ADF使用時 原稿サイズ指定時の外側消去幅
        ''' </summary>
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal Value As String)
                myAdfOuterErase = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ 
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 内容をコピーする処理
        ''' </summary>
        Public Function Copy() As CScannerImageArea

            ' All four properties are overwritten below, so the copy does not depend on the
            ' constructor's defaults.
            Dim objInfo As New CScannerImageArea

#Region "各クラスにコピーを依頼"
            With objInfo
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy()
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
#End Region

            Return objInfo
        End Function

        ''' <summary>
        ''' 2つのオブジェクトを比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>objInfoに値がある場合のみ比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CScannerImageArea) As Boolean

#Region "各クラスに比較を依頼"
            ' objInfo must not be Nothing. The string members are compared ordinally and
            ' case-sensitively, and a Nothing string on this side throws.
            With objInfo

                If AutoOuterErase.Equals(.AutoOuterErase) = False Then
                    Return False
                End If

                If AutoErase.Equals(.AutoErase) = False Then
                    Return False
                End If

                If RepeatAdjust.Equals(.RepeatAdjust) = False Then
                    Return False
                End If

                If AdfOuterErase.Equals(.AdfOuterErase) = False Then
                    Return False
                End If

            End With

#End Region

            ' Reached only when all four members match.
            Return True
        End Function

    End Class
End Namespace
