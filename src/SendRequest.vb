Imports System.IO
Imports System.Net

''' <summary>
''' Posts a form text ("action=…&amp;location=…") to the results server and keeps its answer.
''' </summary>
Public Class SendRequest
    Private strRequest, strResponse, strStatusDescription As String
    Public isSendOK As Boolean

    Public Sub New(request As String)
        Set_request(request)
    End Sub

    Public Sub Set_request(request As String)
        strRequest = request
    End Sub

    Public Sub doRequest(url As String)
        ' Reset first, so a failure does not leave the previous call's success flag or answer body
        ' behind.
        isSendOK = False
        strResponse = ""
        Try
            Dim objRequest As HttpWebRequest = WebRequest.Create(url)
            ' The body is sent as it is, so callers must URL-encode the values. The same
            ' Encoding.Default decodes the answer.
            Dim arrData() As Byte = System.Text.Encoding.Default.GetBytes(strRequest)
            objRequest.Method = "POST"
            objRequest.ContentType = "application/x-www-form-urlencoded"
            objRequest.ContentLength = arrData.Length
            Using objStream As Stream = objRequest.GetRequestStream()
                objStream.Write(arrData, 0, arrData.Length)
            End Using
            Using objResponse As HttpWebResponse = objRequest.GetResponse()
                strStatusDescription = objResponse.StatusDescription
                ' An answer that does not throw but is not 200 keeps its status text and leaves
                ' isSendOK False.
                isSendOK = (objResponse.StatusCode = HttpStatusCode.OK)
                Using objReader As New StreamReader(objResponse.GetResponseStream(), System.Text.Encoding.Default)
                    strResponse = objReader.ReadToEnd
                End Using
            End Using
        Catch ex As Exception
            ' No answer, or an answer other than 200: the error's message stands as the status.
            strStatusDescription = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Gives "" after a failed request, because doRequest clears the body before trying.
    ''' </summary>
    Public Function GetResponse() As String
        Return strResponse
    End Function

    Public Function GetStatusDescription() As String
        Return strStatusDescription
    End Function
End Class
