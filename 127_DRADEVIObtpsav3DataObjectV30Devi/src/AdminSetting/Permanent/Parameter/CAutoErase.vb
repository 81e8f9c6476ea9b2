' Holds one auto-erase parameter set, used for example by CScannerImageArea.AutoErase: an enable
' flag kept as text, a mask type and a density. The constructor fills all three strings, so Equals
' can call String.Equals on each. Copy assigns them to a new instance, and Equals compares Enable,
' Type and Density in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' AutoOuterErase,AutoEraseパラメータ用データクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoErase

#Region "Declarations"


        Private myEnable As String

        Private myType As String

        Private myDensity As String

#End Region

#Region "公開プロパティ"
        ''' <summary>
        ''' オートイレースの使用有無
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' オートイレースのマスク種別
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' オートイレース適用時の濃度情報
        ''' </summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

#End Region

#Region "メソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The field is a string, so the Boolean False is stored as the text "False".
            myEnable = False
            myType = ""

            myDensity = ""
        End Sub


        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CAutoErase
            ' 戻り値を宣言 
            Dim objCopy As New CAutoErase

            ' All three members are strings, so assigning them gives the copy equal values that
            ' cannot change through this instance.
            With objCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density

            End With

            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CAutoErase が、現在の CAutoErase と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CAutoErase)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Function Equals(ByVal objInfo As CAutoErase) As Boolean
            ' objInfo must not be Nothing. Enable is compared as text, so "False" and "false"
            ' differ, and the first mismatch returns False.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False

                If Me.Density.Equals(.Density) = False Then Return False

            End With

            Return True

        End Function

#End Region


    End Class

End Namespace
