' A reply that pairs an auth token with a list of Bundle observations, or carries only an error
' code and message through CoreMessage.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<Serializable()>
<DataContract()>
<CLSCompliant(False)>
<DebuggerDisplay("{ToString(),nq}")>
Public Class CoreBundleResponse
	Inherits CoreMessage

	<DataMember(Order:=0, IsRequired:=True)>
	Public AuthToken As String

	''' <summary>
	''' This stays Nothing after the default and error constructors.
	''' </summary>
	<DataMember(Order:=1, IsRequired:=False)>
	Public BundlesList As List(Of Bundle)

	Public Sub New()
	End Sub

	Public Sub New(ErrCode As ErrorCode, ErrMsg As String)
		MyBase.New(ErrCode, ErrMsg)
	End Sub

	Public Sub New(AuthToken As String, pBundles As List(Of Bundle))
		Me.AuthToken = AuthToken
		Me.BundlesList = pBundles

	End Sub

End Class
