' Groups three ICC colour-profile settings (input, output and simulation), each kept as its own
' child object created with the instance. Copy rebuilds a new instance from each child's Copy.
' Equals compares the children in the order input, output, simulation and returns False at the
' first that differs, so this class relies on every child's Copy and Equals. Equals is declared
' Overloads, so it sits beside Object.Equals(Object): an argument typed as CIccProfile reaches
' this comparison, while one typed as Object reaches the inherited reference-based version.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ICCプロファイル設定情報
    ''' </summary>
    ''' <remarks></remarks>
#Region "CIccProfile"
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV31.Device.AdminSetting.Permanent")> _
   Public Class CIccProfile

#Region "Declarations"

        ''' <summary>
        ''' 入力プロファイル
        ''' </summary>
        ''' <value>入力プロファイル[CInputProfile]</value>
        ''' <returns>入力プロファイル[CInputProfile]</returns>
        ''' <remarks></remarks>
        Private myInputProfile As New Parameter.CInputProfile
        ''' <summary>
        ''' The setter keeps the caller's reference, so afterwards the caller and this instance
        ''' share one profile object, and edits through either are seen by both.
        ''' </summary>
        Public Property InputProfile() As Parameter.CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As Parameter.CInputProfile)
                Me.myInputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' 出力プロファイル
        ''' </summary>
        ''' <value>出力プロファイル[COutputProfile]</value>
        ''' <returns>出力プロファイル[COutputProfile]</returns>
        ''' <remarks></remarks>
        Private myOutputProfile As New Parameter.COutputProfile
        Public Property OutputProfile() As Parameter.COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As Parameter.COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' シミュレーションプロファイル
        ''' </summary>
        ''' <value>シミュレーションプロファイル[CSimulationProfile]</value>
        ''' <returns>シミュレーションプロファイル[CSimulationProfile]</returns>
        ''' <remarks></remarks>
        Private mySimulationProfile As New Parameter.CSimulationProfile
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As Parameter.CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
#Region "New()"
        Sub New()
        End Sub
#End Region
#End Region

#Region "Copy"
        ''' <summary>
        ''' 情報をコピーします
        ''' </summary>
        ''' <returns>ICCプロファイルの設定項目([CIccProfile])</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile

            Dim objInfo_new As New CIccProfile

            With objInfo_new
                ' All three children must be non-Nothing. A Nothing child assigned through a
                ' property raises NullReferenceException here.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With

            Return objInfo_new
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' ICCプロファイル設定情報の値を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            ' Checks the children in the same input, output, simulation order that Copy uses. The
            ' argument must not be Nothing, or the first member access throws.
            With objInfo

                If Me.InputProfile.Equals(.InputProfile) = False Then
                    Return False
                End If

                If Me.OutputProfile.Equals(.OutputProfile) = False Then
                    Return False
                End If

                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                    Return False
                End If

            End With

            ' Reached only when all three children report equal.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

End Namespace
