' Holds one device's OpenAPI support information as a single COpenAPISupportVersionList, exposed
' through SupportVersion for XML serialization under the given namespace. Copy returns a new
' instance holding the list's own Copy, and Equals compares two instances solely by that list's
' Equals.
Option Explicit On 
Option Strict On

Namespace Version
    	''' -----------------------------------------------------------------------------
    	''' Class	 : COpenAPIVersionInf
    	''' 
    	''' -----------------------------------------------------------------------------
    	''' <summary>
    	''' オブジェクト間でやり取りするデータを定義します
    	''' 
    	''' </summary>
    	''' -----------------------------------------------------------------------------
    	<System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Version")> _
    	Public Class COpenAPIVersionInf

           'OpenAPI対応情報
    		Private mySupportVersion As New COpenAPISupportVersionList

           '-------------------------------------------------------------------------
           '機能：OpenAPI対応情報
           '----------------------------------------
    		Public Property SupportVersion() As COpenAPISupportVersionList
    			Get
    				' The field starts as a new list, so a freshly constructed instance can be
    				' copied or compared without setting SupportVersion first; the setter accepts
    				' Nothing, after which Copy and Equals throw NullReferenceException.
    				Return Me.mySupportVersion
    			End Get
    			Set(ByVal Value As COpenAPISupportVersionList)
    				Me.mySupportVersion = Value
    			End Set
    		End Property

           '-----------------------------------------------------------------------------
           '機能：コンストラクタ
           '------------------------------------------
    		Public Sub New()
    		End Sub

           '-----------------------------------------------------------------------------
           '------------------------------------------
           Public Function Copy() As COpenAPIVersionInf

               '格納領域の作成
               Dim objReturn As New COpenAPIVersionInf

               'メンバーのコピー
               With objReturn
    				.SupportVersion = Me.SupportVersion.Copy
    			End With

               Return objReturn

           End Function

           '-----------------------------------------------------------------------------
           '------------------------------------------
           Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean

               ' objInfo must not be Nothing, since reading .SupportVersion through it throws
               ' NullReferenceException; this overload takes only COpenAPIVersionInf, so
               ' Object.Equals(Object) keeps its reference comparison.
               With objInfo

    				If Me.SupportVersion.Equals(.SupportVersion) = False Then
    					Return False
    				End If

    			End With

    			Return True

    		End Function

    	End Class
End Namespace
