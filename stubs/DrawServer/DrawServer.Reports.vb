' STAND-IN: part of the draw server's stand-in.
' PENDING: Reports calls.
Partial Public Class DrawServer
    Private Function HandleReports(ByVal Action As String, ByVal Who As Retailer, ByVal Form As Specialized.NameValueCollection) As JObject
        Return Nothing
    End Function
End Class
