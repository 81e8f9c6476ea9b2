' Wraps one CTargetValue so that a list entry can carry a constraint value under the Constraints
' XML namespace; a new instance already holds an empty CTargetValue. Copy and Equals pass the work
' to the wrapped object. CValueList relies on both for its own entry-by-entry copy and comparison.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''   制約値情報クラス
    ''' </summary>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Constraints")> _
    Public Class CValueInf
        ''' <summary>制約　値（TargetValue)</summary>
        Private myTargetValue As New CTargetValue

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     制約　値（TargetValue）［プロパティ］
        ''' </summary>
        ''' <value>制約　値（TargetValue)</value>
        ''' <returns>制約　値（TargetValue)</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                ' Keeps the caller's reference as it is. Assigning Nothing makes Copy and Equals
                ' throw, because both call methods on the wrapped object.
                myTargetValue = Value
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
        Public Function Copy() As CValueInf
            Dim wkInstance As New CValueInf
            With wkInstance
                ' The wrapped value is copied, not shared, so editing the copy's TargetValue.Value
                ' leaves this instance unchanged.
                .TargetValue = Me.TargetValue.Copy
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
        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            ' objInfo must not be Nothing, because its TargetValue is read directly.
            Dim CValueInf As CValueInf = objInfo

            ' 制約　値
            If Me.TargetValue.Equals(CValueInf.TargetValue) = False Then
                Return False
            End If


            ' Clears only the local alias; the caller's object is untouched.
            CValueInf = Nothing
            Return True
        End Function
    End Class

End Namespace
