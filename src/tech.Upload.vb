Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Web
Imports System.Net
Imports System.Text
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hashes the sample ID and the SMSPDFFOLDER value with MD5, posts the PDF content with those
    ''' hashes as URL-encoded form fields, and sets UploadStatus from the reply text. The local PDF
    ''' is deleted whether the post succeeds or throws.
    ''' </summary>
    Private Sub UpLoadPdf()

        Dim md5Crypt As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()

        Dim ByteArray As Byte() = System.Text.Encoding.ASCII.GetBytes(TxtSid.Text)
        Dim HashBytes As Byte() = md5Crypt.ComputeHash(ByteArray)

        'Convert encoded bytes back to a 'readable' string
        Dim HexString As New StringBuilder()

        For i As Integer = 0 To HashBytes.Length - 1
            HexString.Append(HashBytes(i).ToString("x2"))
        Next
        ' Mid is 1-based, so this keeps characters 1 to 10 of the 32-character lowercase hex
        ' digest.
        Dim Sid_MD5_1 As String = Mid(HexString.ToString(), 1, 10)

        ByteArray = System.Text.Encoding.ASCII.GetBytes(mdiform.SMSPDFFOLDER)
        HashBytes = md5Crypt.ComputeHash(ByteArray)
        HexString = New StringBuilder()

        For j As Integer = 0 To HashBytes.Length - 1
            HexString.Append(HashBytes(j).ToString("x2"))
        Next
        ' The folder value is sent twice: as is under "lid" and as this ten-character hash under
        ' "lcode".
        Dim Lcode_MD5_1 As String = Mid(HexString.ToString(), 1, 10)
        Try
            SampleID = TxtSid.Text
            Dim pdffct1 As String
            ' The path drops "/" and "\" from CustomerName, and it must match the paths deleted
            ' further down. For example, customer "A/B" and sample 123456 give "AB_123456.pdf"
            ' under the startup folder.
            pdffct1 = GetFContent(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf")
            ' Empty content skips the post, but the file is still deleted and the status panel
            ' hidden.
            If pdffct1 <> "" Then
                Dim FieldsList = New List(Of String())
                Dim arr_field1() As String = {"lid", mdiform.SMSPDFFOLDER}
                Dim arr_field2() As String = {"lcode", Lcode_MD5_1}
                Dim arr_field3() As String = {"fname", Sid_MD5_1}

                Dim arr_field4() As String = {"fct", pdffct1}

                FieldsList.Add(arr_field1)
                FieldsList.Add(arr_field2)
                FieldsList.Add(arr_field3)
                FieldsList.Add(arr_field4)

                Dim temvar As String = ""
                ' Only the values are URL-encoded. The field names go as written, and the body
                ' ends with a trailing "&".
                For Each item() As String In FieldsList
                    temvar = temvar & item(0) & "=" & HttpUtility.UrlEncode(item(1)) & "&"
                Next
                Dim uriStr1 As New Uri(String.Format("https://reps.example/upd.php"))
                Dim webcln1 As New WebClient()
                webcln1.Headers("content-type") = "application/x-www-form-urlencoded"

                Dim postBytes As Byte() = Encoding.UTF8.GetBytes(temvar)
                Dim Arrayres As Byte() = Encoding.UTF8.GetBytes(temvar)
                Dim arraydown As Byte() = webcln1.UploadData(uriStr1, "POST", postBytes)
                Dim respStr As String = System.Text.Encoding.Default.GetString(arraydown)
                ' Only "Expired" sets UploadStatus to False. Any other reply counts as saved, and
                ' it must hold at least three "|"-separated fields, since the third is shown as
                ' the days left. With fewer fields the indexing throws, which lands in the Catch.
                If respStr = "File Saved" Then
                    UploadStatus = True
                ElseIf respStr = "Expired" Then
                    MsgBox("Your Online Subscription Expired !!!", MsgBoxStyle.Information)
                    UploadStatus = False
                Else
                    UploadStatus = True
                    MsgBox("Your Online Subscription Will Expire in " & respStr.Split("|")(2) & " Days !!!" & vbNewLine & "Please Renew Before Expiry", MsgBoxStyle.Information)
                End If

            End If
            File.Delete(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf")
            StatusPanel.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
            File.Delete(Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "") & "_" & TxtSid.Text & ".pdf")
            StatusPanel.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' ContentLength and ContentType are set before the request stream is opened. The response body
    ''' is read to the end and returned as a single string.
    ''' </summary>
    Private Function SendRequest(uri As Uri, jsonDataBytes As Byte(), contentType As String, method As String) As String
        Dim req As WebRequest = WebRequest.Create(uri)
        req.ContentLength = jsonDataBytes.Length
        req.ContentType = contentType
        req.Method = method
        Using dataStream = req.GetRequestStream()
            dataStream.Write(jsonDataBytes, 0, jsonDataBytes.Length)
            dataStream.Close()
            Using respStream = req.GetResponse().GetResponseStream()
                Using reader = New StreamReader(respStream)
                    Return reader.ReadToEnd()
                End Using
            End Using
        End Using
    End Function

End Class
