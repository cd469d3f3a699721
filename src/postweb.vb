Public Class postweb
    ''' <summary>
    ''' Posts postdata as a URL-encoded form body to url. Returns 0 once the response has been read,
    ''' or 1 if any step throws. The response body is read but not returned.
    ''' </summary>
    Public Function postWeb(ByVal postdata As String, ByVal url As String) As Object
        ' Closed on every exit, so a failed post does not keep its pooled connection.
        Dim response As System.Net.WebResponse = Nothing
        Try

            'http://stackoverflow.com/questions/5601141/cannot-post-data-to-site
            ' Create a request using a URL that can receive a post.
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(url)
            ' Set the Method property of the request to POST.
            request.Method = "POST"
            ' Create POST data and convert it to a byte array.

            Dim byteArray As Byte() = System.Text.Encoding.UTF8.GetBytes(postdata)
            ' Set the ContentType property of the WebRequest.
            request.ContentType = "application/x-www-form-urlencoded"
            ' Set the ContentLength property of the WebRequest.
            request.ContentLength = byteArray.Length
            ' Get the request stream.
            Dim dataStream As System.IO.Stream = request.GetRequestStream()
            ' Write the data to the request stream.
            dataStream.Write(byteArray, 0, byteArray.Length)
            ' Close the Stream object.
            dataStream.Close()
            ' Get the response.
            response = request.GetResponse()
            ' Display the status.
            Console.WriteLine(CType(response, System.Net.HttpWebResponse).StatusDescription)
            ' Get the stream containing content returned by the server.
            dataStream = response.GetResponseStream()
            ' Open the stream using a StreamReader for easy access.
            Dim reader As New System.IO.StreamReader(dataStream)
            ' Read the content.
            Dim responseFromServer As String = reader.ReadToEnd()
            ' Clean up the streams.
            reader.Close()
            dataStream.Close()
            response.Close()
            ' 0 means the server answered without an exception; the status text only goes to the
            ' console.
            Return 0
        Catch ex As Exception
            ' Every failure ends here as 1, from a bad url to an HTTP error status, which
            ' GetResponse raises as a WebException that carries the response.
            If TypeOf ex Is System.Net.WebException Then response = CType(ex, System.Net.WebException).Response
            Return 1
        Finally
            If response IsNot Nothing Then response.Close()
        End Try
    End Function
End Class
