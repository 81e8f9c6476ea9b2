' Holds the image-area scanner settings: three strings and one CAutoErase object. The constructor
' sets every string to "" and creates the CAutoErase, so Copy and Equals, which call into each
' member unguarded, work on a fresh instance. Copy clones the CAutoErase through its own Copy and
' assigns the strings. Equals compares the same four members in order and returns False at the
' first mismatch.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Fax/Sanner>Scanner用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CScannerImageArea

#Region "Declarations"


        Private myAutoOuterErase As String
        ''' <summary>
        ''' This is the only object member. Setting it to Nothing makes both Copy and Equals throw,
        ''' since they call Copy and Equals on it.
        ''' </summary>
        Private myAutoErase As Parameter.CAutoErase
        Private myRepeatAdjust As String

        Private myAdfOuterErase As String

#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' Image Area > Auto Outer Eraseに関する設定
        ''' </summary>
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' Image Area > Auto Eraseに関する設定
        ''' </summary>
        Public Property AutoErase() As Parameter.CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As Parameter.CAutoErase)
                myAutoErase = value
            End Set
        End Property

        ''' <summary>
        ''' Image Area > Repeat Adjustに関する設定
        ''' </summary>
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' Image Area > ADF Outer Eraseに関する設定
        ''' </summary>
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals call String.Equals on every field of a
            ' new instance.
            myAutoOuterErase = ""
            myAutoErase = New Parameter.CAutoErase
            myRepeatAdjust = ""

            myAdfOuterErase = ""
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CScannerImageArea
            ' 戻り値を宣言 
            Dim objCopy As New CScannerImageArea

            With objCopy
                .AutoOuterErase = Me.AutoOuterErase
                ' The erase parameters are cloned, not shared, so edits to the copy's CAutoErase
                ' stay on the copy.
                .AutoErase = Me.AutoErase.Copy
                .RepeatAdjust = Me.RepeatAdjust

                .AdfOuterErase = Me.AdfOuterErase
            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CScannerImageArea が、現在の CScannerImageArea と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CScannerImageArea)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            ' objInfo must not be Nothing. The string checks are ordinal and case-sensitive, and a
            ' Nothing string on this side throws.
            With objInfo


                If Me.AutoOuterErase.Equals(.AutoOuterErase) = False Then Return False
                If Me.AutoErase.Equals(.AutoErase) = False Then Return False
                If Me.RepeatAdjust.Equals(.RepeatAdjust) = False Then Return False

                If Me.AdfOuterErase.Equals(.AdfOuterErase) = False Then Return False

            End With

            Return True

        End Function

#End Region


    End Class


End Namespace
