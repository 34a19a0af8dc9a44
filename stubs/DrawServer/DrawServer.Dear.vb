' STAND-IN: part of the draw server's stand-in.
' PENDING: Dear calls.
Partial Public Class DrawServer
    Private Function HandleDear(ByVal Name As String, ByVal Form As Specialized.NameValueCollection, ByVal Body As String, ByVal Context As Net.HttpListenerContext) As JObject
        Return Nothing
    End Function
End Class
