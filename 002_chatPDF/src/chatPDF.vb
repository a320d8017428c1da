Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Every request runs synchronously through WebClient inside a click handler, so the window stops
''' responding until the reply arrives.
''' </summary>
Public Class chatPDF
    Private filePath As String
    ReadOnly apiUrl As String = New System.Configuration.AppSettingsReader().GetValue("apiUrl", GetType(String))
    Dim apikey As String
    Dim sourceId As String = String.Empty
    Dim responseBytes

    Private Sub browseBtn_Click(sender As Object, e As EventArgs) Handles browseBtn.Click
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Filter = "PDF files (*.pdf)|*.pdf"

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            filePath = openFileDialog.FileName
            Label2.Text = filePath
        End If
    End Sub

    Private Sub uploadBtn_Click(sender As Object, e As EventArgs) Handles uploadBtn.Click

        apikey = apikeyTxt.Text
        ' The path is the one browse set. After a successful upload the label shows the source ID
        ' in its place.

        Try
            Using client As New WebClient()
                client.Headers.Add("x-api-key", apikey)
                ' WebClient.UploadFile sends a multipart/form-data body, so this header sets the
                ' type of the file part rather than of the request.
                client.Headers.Add("Content-Type", "application/pdf")

                ' Upload the PDF file synchronously
                Dim responseBytes As Byte() = client.UploadFile($"{apiUrl}/sources/add-file", "POST", filePath)
                Dim responseJson As String = Encoding.UTF8.GetString(responseBytes)

                ' Parse the sourceId value from the response
                Dim sourceId As String = ParseSourceId(responseJson)

                If Not String.IsNullOrEmpty(sourceId) Then
                    MessageBox.Show($"PDF uploaded. Source ID: {sourceId}")
                    ' The label only shows the source ID; delete reads the sourceId field.
                    Label2.Text = sourceId
                    Label2.Visible = True
                Else
                    MessageBox.Show("Errore: 'sourceId' non trovato nella risposta.")
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error uploading PDF: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the sourceId field as well as returning it. Summarize, send and delete read that
    ''' field, so this is what makes them usable after an upload. When no pair matches, the field's
    ''' current value comes back unchanged.
    ''' </summary>
    Private Function ParseSourceId(response As String) As String
        If response.StartsWith("{") AndAlso response.EndsWith("}") Then
            response = response.Substring(1, response.Length - 2) ' Remove the outer curly braces
            ' Splitting on commas and then colons only reads a flat object whose values hold
            ' neither character. A pair that does not split into exactly two parts is skipped. For
            ' {"sourceId":"abc"} the key is sourceId and the value is abc.
            Dim keyValuePairs As String() = response.Split(","c)

            For Each keyValuePair As String In keyValuePairs
                Dim parts As String() = keyValuePair.Split(":"c)
                If parts.Length = 2 Then
                    Dim key As String = parts(0).Trim().Replace("""", "")
                    Dim value As String = parts(1).Trim().Replace("""", "")
                    If key = "sourceId" Then
                        sourceId = value
                        Exit For
                    End If
                End If
            Next
        End If

        Return sourceId
    End Function

    Private Sub deleteBtn_Click(sender As Object, e As EventArgs) Handles deleteBtn.Click
        apikey = apikeyTxt.Text

        If String.IsNullOrEmpty(sourceId) Then
            MsgBox("Please upload a PDF first.")
            Return
        End If

        Using client As New WebClient()
            client.Headers.Add("x-api-key", apikey)
            client.Headers.Add("Content-Type", "application/json")

            ' Create the JSON data to delete the uploaded PDF
            Dim jsonData As String = "{""sources"": [""" & sourceId & """]}" ' sourceId is the value returned in the response when uploading the PDF

            Try
                ' UploadData throws a WebException for a non-success status, and the catch below
                ' shows the server's reply body.
                Dim responseBytes As Byte() = client.UploadData($"{apiUrl}/sources/delete", "POST", Encoding.UTF8.GetBytes(jsonData))
                Dim responseJson As String = Encoding.UTF8.GetString(responseBytes)
                MsgBox("PDF deleted successfully.")
                ' Clearing the field makes summarize and send refuse to run until another upload
                ' sets it.
                sourceId = String.Empty

                Label2.Text = "PDF deleted successfully."
            Catch ex As WebException
                ' A WebException without a response means no server reply arrived, so only the
                ' message can be shown.
                If ex.Response Is Nothing Then
                    MsgBox($"Error deleting PDF: {ex.Message}")
                Else
                    Using reader As Stream = ex.Response.GetResponseStream()
                        Dim streamReader As New StreamReader(reader)
                        Dim errorResponse As String = streamReader.ReadToEnd()
                        MsgBox($"Error deleting PDF: {errorResponse}")
                    End Using
                End If
            End Try
        End Using

    End Sub

    Private Sub summarizeBtn_Click(sender As Object, e As EventArgs) Handles summarizeBtn.Click
        Dim prompt As String = "Summarize this document in no less than 30 words and no more than 100 words. Also, suggest a list of 3 possible questions to ask to deepen the analysis."

        ' The prompt is spliced into the JSON body by concatenation, so it must be escaped first.
        prompt = PadQuotes(prompt)

        ' D2 pads to two digits, so 9 becomes "09". The time is taken before the request, so the
        ' stamp shows when the button was clicked.
        Dim currentHour As String = DateTime.Now.Hour.ToString("D2")
        Dim currentMinute As String = DateTime.Now.Minute.ToString("D2")

        If String.IsNullOrEmpty(sourceId) Then
            MessageBox.Show("Please upload a PDF first.")
            Return
        End If

        Dim jsonData As String = "{" &
    """referenceSources"": false," &
    """mainPoints"": true," &
    """questionExamples"": true," &
    """sourceId"": """ & sourceId & """," &
    """messages"": [{" &
    """role"": ""user""," &
    """content"": """ & prompt & """" &
    "}]}"
        Try
            Dim responseContent As String

            Using client As New WebClient()
                client.Headers.Add("x-api-key", apikey)
                client.Headers.Add("Content-Type", "application/json")

                ' Make an API request to analyze the content of the PDF
                Dim responseBytes As Byte() = client.UploadData($"{apiUrl}/chats/message", "POST", Encoding.UTF8.GetBytes(jsonData))
                Dim responseJson As String = Encoding.UTF8.GetString(responseBytes)

                ' Parse the JSON response and extract the analysis
                responseContent = ParseJsonResponse(responseJson)
                ' Re-escaping and then swapping \n and \r turns both JSON escape sequences and
                ' real line breaks into Environment.NewLine. For the JSON text a\nb, PadQuotes
                ' gives a\\nb, the next line gives a\ followed by a newline, and the backslash
                ' strip leaves a, newline, b. Tabs and \u escapes are turned back the same way.
                responseContent = PadQuotes(responseContent)
                responseContent = responseContent.Replace("\n", Environment.NewLine)
                responseContent = responseContent.Replace("\r", Environment.NewLine)
                responseContent = responseContent.Replace("\t", vbTab)
                responseContent = Regex.Replace(responseContent, "\\u([0-9a-fA-F]{4})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16)))
                responseContent = responseContent.Replace("\", "")

                ' The prompt is logged after escaping, so line breaks and quotes in it appear as
                ' \n and \".
                chatTxt.Text += "Request" & ": " & prompt & vbCrLf
                chatTxt.Text += $"[{currentHour}:{currentMinute}] LanvoNor: {responseContent}{Environment.NewLine}" & vbCrLf & vbCrLf

            End Using
        Catch ex As Exception
            MessageBox.Show($"Error sending question: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the string value of the first "content": key (or, when that value is not a string,
    ''' the text up to the next closing brace or the end), with every double quote removed. The
    ''' result is empty when the input is not wrapped in braces or has no such key.
    ''' </summary>
    Private Function ParseJsonResponse(json As String) As String
        ' Remove the outer curly braces
        If json.StartsWith("{") And json.EndsWith("}") Then
            json = json.Substring(1, json.Length - 2)

            ' Find the content value and return it
            Dim pos As Integer = json.IndexOf("""content"":")
            If pos <> -1 Then
                pos = json.IndexOf(":", pos) + 1
                ' The string ends at its first unescaped quote, as the text may hold braces.
                Dim value As Match = Regex.Match(json.Substring(pos), "^\s*""(\\.|[^""\\])*""")
                Dim endPos As Integer = If(value.Success, pos + value.Length, json.IndexOf("}", pos))
                If endPos = -1 Then
                    endPos = json.Length
                End If
                Dim content As String = json.Substring(pos, endPos - pos).Trim()
                content = content.Trim().Replace("""", "")
                Return content
            End If
        End If

        Return String.Empty
    End Function

    Private Sub sendBtn_Click(sender As Object, e As EventArgs) Handles sendBtn.Click

        Dim newPrompt As String = promptTxt.Text
        ' The typed question is spliced into the JSON body by concatenation, so it must be escaped
        ' first.
        newPrompt = PadQuotes(newPrompt)

        Dim currentHour As String = DateTime.Now.Hour.ToString("D2")
        Dim currentMinute As String = DateTime.Now.Minute.ToString("D2")

        If String.IsNullOrEmpty(sourceId) Then
            MessageBox.Show("Please upload a PDF first.")
            Return
        End If
        Dim jsonData As String = "{" &
     """referenceSources"": false," &
     """mainPoints"": true," &
     """questionExamples"": true," &
     """sourceId"": """ & sourceId & """," &
     """messages"": [{" &
     """role"": ""user""," &
     """content"": """ & newPrompt & """" &
     "}]}"
        Try
            Dim responseContent As String

            Using client As New WebClient()
                client.Headers.Add("x-api-key", apikey)
                client.Headers.Add("Content-Type", "application/json")

                ' Make an API request to analyze the content of the PDF
                Dim responseBytes As Byte() = client.UploadData($"{apiUrl}/chats/message", "POST", Encoding.UTF8.GetBytes(jsonData))
                Dim responseJson As String = Encoding.UTF8.GetString(responseBytes)

                ' Parse the JSON response and extract the analysis
                responseContent = ParseJsonResponse(responseJson)
                responseContent = PadQuotes(responseContent)
                responseContent = responseContent.Replace("\n", Environment.NewLine)
                responseContent = responseContent.Replace("\r", Environment.NewLine)
                responseContent = responseContent.Replace("\t", vbTab)
                responseContent = Regex.Replace(responseContent, "\\u([0-9a-fA-F]{4})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16)))
                responseContent = responseContent.Replace("\", "")

                chatTxt.Text += "Request" & ": " & newPrompt & vbCrLf
                chatTxt.Text += $"[{currentHour}:{currentMinute}] LanvoNor: {responseContent}{Environment.NewLine}" & vbCrLf & vbCrLf

                promptTxt.Text = ""

            End Using
        Catch ex As Exception
            MessageBox.Show($"Error sending question: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Escapes text so it can be placed inside a hand-built JSON string literal.
    ''' </summary>
    Private Function PadQuotes(s As String) As String
        ' Backslashes must be doubled first. If this ran later, it would also double the
        ' backslashes added for \r, \n, \t and quotes.
        If Not s.IndexOf("\"c) = -1 Then
            s = s.Replace("\", "\\")
        End If

        If Not s.IndexOf(vbCr) = -1 Then
            s = s.Replace(vbCr, "\r")
        End If

        If Not s.IndexOf(vbLf) = -1 Then
            s = s.Replace(vbLf, "\n")
        End If

        If Not s.IndexOf(vbTab) = -1 Then
            s = s.Replace(vbTab, "\t")
        End If

        If Not s.IndexOf("""") = -1 Then
            s = s.Replace("""", "\""")
        End If
        Return s
    End Function

    Private Sub exportBtn_Click(sender As Object, e As EventArgs) Handles exportBtn.Click
        Dim saveFileDialog As New SaveFileDialog()
        saveFileDialog.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        saveFileDialog.Title = "Save Chat Content"
        saveFileDialog.FileName = "ChatContent_" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".txt"

        If saveFileDialog.ShowDialog() = DialogResult.OK Then
            ' Grab the path selected and save the content
            Try
                System.IO.File.WriteAllText(saveFileDialog.FileName, chatTxt.Text)
                MessageBox.Show("Chat content exported successfully!", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("An error occurred while exporting: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

End Class
