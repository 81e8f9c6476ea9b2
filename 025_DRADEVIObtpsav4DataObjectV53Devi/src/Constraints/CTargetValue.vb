' Wraps a single constraint value string so that XmlSerializer can write it under the namespace in
' its XmlType attribute, and so it can be copied and compared with another instance. Copy and
' Equals both deal only with the Value property, so both must change if another property is added.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''   制約ターゲット名情報クラス
    ''' </summary>
    ''' -----------------------------------------------------------------
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CTargetValue
        ''' <summary>制約　値（Value)</summary>
        Private myValue As String = ""

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     制約　値（Value）［プロパティ］
        ''' </summary>
        ''' <value>制約　値（Value)</value>
        ''' <returns>制約　値（Value)</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' The setter accepts any string, including Nothing. Equals calls Value.Equals, so
                ' Value must not be Nothing when a comparison runs; it starts as "".
                myValue = Value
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
        Public Function Copy() As CTargetValue
            ' The new instance gets the same Value. Strings cannot be changed in place, so sharing
            ' the reference is enough for an independent copy.
            Dim wkInstance As New CTargetValue
            With wkInstance
                .Value = Me.Value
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
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            ' objInfo is read without a check, so passing Nothing throws a NullReferenceException.
            ' The local variable is the same object under another name.
            Dim CTargetValue As CTargetValue = objInfo

            ' 制約　値
            If Me.Value.Equals(CTargetValue.Value) = False Then
                Return False
            End If

            ' Clearing the local reference has no effect on the caller's object.
            CTargetValue = Nothing
            Return True
        End Function
    End Class

End Namespace
