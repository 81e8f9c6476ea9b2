' Holds a Long lower bound and upper bound for a constraint, both starting at 0; CTargetInf and
' CTriggerInf each embed one. Copy gives a new pair with the same numbers, and Equals requires
' both numbers to match. The owners call these from their own Copy and Equals, so a change here
' changes how whole constraint records are duplicated and compared.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''   最大最小値情報クラス
    ''' </summary>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Constraints")> _
    Public Class CValueMinMax
        ''' <summary>制約　最小値（Min)</summary>
        Private myMin As Long = 0
        ''' <summary>制約　最大値（Max)</summary>
        Private myMax As Long = 0

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     制約　最小値（Min）［プロパティ］
        ''' </summary>
        ''' <value>制約　最小値（Min)</value>
        ''' <returns>制約　最小値（Min)</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                ' No relation to Max is enforced. Min may be set above Max, for example Min 10
                ' with Max 5, and both are stored as given.
                myMin = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     制約　最大値（Max）［プロパティ］
        ''' </summary>
        ''' <value>制約　最大値（Max)</value>
        ''' <returns>制約　最大値（Max)</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     インスタンスのコピーを作成します
        ''' </summary>
        ''' <returns>作成されたインスタンス</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CValueMinMax
            ' Both fields are value types, so the two assignments below fully detach the copy from
            ' this instance.
            Dim wkInstance As New CValueMinMax
            With wkInstance
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return wkInstance
        End Function

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     自クラスとオブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">自クラスと比較対象になるクラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            ' objInfo must not be Nothing, because its fields are read directly.
            Dim CValueMinMax As CValueMinMax = objInfo

            ' 制約　最小値
            If Me.Min.Equals(CValueMinMax.Min) = False Then
                Return False
            End If
            ' 制約　最大値
            If Me.Max.Equals(CValueMinMax.Max) = False Then
                Return False
            End If

            ' Clears only the local alias; the caller's object is untouched.
            CValueMinMax = Nothing
            Return True
        End Function
    End Class

End Namespace
