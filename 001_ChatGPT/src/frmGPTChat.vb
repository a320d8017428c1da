Imports System.Collections.Generic
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Script.Serialization
Imports System.IO

Public Class frmGPTChat
    Dim sApiKey As String
    Private chatHistory As New List(Of Dictionary(Of String, String)) ' To store conversation history

    Private Sub frmGPTChat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sApiKey = TextBox1.Text

        If sApiKey = "" Then
            MsgBox("Please make sure enter your OpenAI API key in the input box.")
        End If
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim sQuestion As String

        sQuestion = txtQuestion.Text
        ' The key is read again on each send, so a key typed after the form loads is used.
        sApiKey = TextBox1.Text
        If sQuestion = "" Then
            MsgBox("Type in your question!")
            txtQuestion.Focus()
            Return
        End If

        ' Append the user's question with color
        AppendTextWithFormatting("Me: " & sQuestion & vbNewLine, Color.Violet, True)
        txtQuestion.Text = ""

        Try
            Dim sAnswer As String = SendMsg(sQuestion)
            ' Append the bot's answer with color
            AppendTextWithFormatting("Chat GPT: " & sAnswer & vbNewLine, Color.Black, False)
        Catch ex As Exception
            AppendTextWithFormatting("Error: " & ex.Message & vbNewLine, Color.Black, False)
        End Try

        AppendTextWithFormatting("", Color.Black, False) ' Blank line for spacing
        txtAnswer.AppendText(vbNewLine) ' Extra space between questions
    End Sub

    Private Sub AppendTextWithFormatting(text As String, textColor As Color, isBold As Boolean)
        ' Save the current selection style
        Dim originalColor As Color = txtAnswer.SelectionColor
        Dim originalFont As Font = txtAnswer.SelectionFont

        ' Apply new styles
        txtAnswer.SelectionColor = textColor
        If isBold Then
            txtAnswer.SelectionFont = New Font(originalFont, FontStyle.Bold)
        Else
            txtAnswer.SelectionFont = New Font(originalFont, FontStyle.Regular)
        End If

        ' Append text and ensure it's visible
        txtAnswer.AppendText(text)

        ' Restore original style and scroll to the latest text
        txtAnswer.SelectionColor = originalColor
        txtAnswer.SelectionFont = originalFont
        ' Leaving the caret at the end makes the next call's styling apply where its text is
        ' appended.
        txtAnswer.SelectionStart = txtAnswer.TextLength
        txtAnswer.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Called from the Send button on the UI thread, it blocks the window until the service
    ''' answers, and it also writes to txtAnswer directly.
    ''' </summary>
    Public Function SendMsg(ByVal sQuestion As String) As String
        ' Add user question to chat history
        chatHistory.Add(New Dictionary(Of String, String) From {{"role", "user"}, {"content", sQuestion}})

        ' Enable modern TLS for compatibility
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

        ' API endpoint
        Dim apiUrl As String = New System.Configuration.AppSettingsReader().GetValue("apiUrl", GetType(String)) & "/chat/completions"

        ' Prepare the HTTP request
        Dim httpRequest As HttpWebRequest = DirectCast(WebRequest.Create(apiUrl), HttpWebRequest)
        httpRequest.Method = "POST"
        httpRequest.ContentType = "application/json"
        httpRequest.Headers.Add("Authorization", "Bearer " & sApiKey)

        ' Build the request body
        Dim requestBody As String = BuildRequestBody()

        Using writer As New StreamWriter(httpRequest.GetRequestStream())
            writer.Write(requestBody)
            writer.Flush()
        End Using

        ' Get the API response
        ' Closing the response hands its connection back; without it, later sends wait for one.
        Dim responseText As String
        Using httpResponse As HttpWebResponse = DirectCast(httpRequest.GetResponse(), HttpWebResponse)
            Using reader As New StreamReader(httpResponse.GetResponseStream())
                responseText = reader.ReadToEnd()
            End Using
        End Using

        ' Parse the API response
        Dim serializer As New JavaScriptSerializer()
        Dim jsonObject As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(responseText)

        ' Check for error response
        If Not jsonObject.ContainsKey("choices") Then
            ' The caller also prints the thrown message, so this failure shows two error lines.
            txtAnswer.AppendText("Error: Invalid API response. Raw response: " & responseText & vbNewLine)
            Throw New Exception("Invalid API response")
        End If

        ' Extract the assistant's response
        Dim assistantResponse As String = jsonObject("choices")(0)("message")("content").ToString().Trim()

        ' Add assistant's response to chat history
        chatHistory.Add(New Dictionary(Of String, String) From {{"role", "assistant"}, {"content", assistantResponse}})

        Return assistantResponse
    End Function

    Private Function BuildRequestBody() As String
        ' Build the "messages" array including chat history
        Dim allMessages As New List(Of Dictionary(Of String, String))()
        ' The full history is sent on every call, so each request grows with the conversation.
        allMessages.AddRange(chatHistory)

        ' The serializer escapes quotes and line breaks inside each message; only the surrounding
        ' object is literal text, so edits to it must stay valid JSON.
        Dim newprompt As String = "{ ""model"": ""gpt-4o-mini"", ""max_tokens"": 8192, ""temperature"": 0.1, ""messages"": " & (New JavaScriptSerializer()).Serialize(allMessages) & " }"

        Return newprompt
    End Function

    Private Function PadQuotes(ByVal s As String) As String
        If s.IndexOf("\") <> -1 Then
            s = s.Replace("\", "\\")
        End If

        If s.IndexOf(vbNewLine) <> -1 Then
            s = s.Replace(vbNewLine, "\n")
        End If

        If s.IndexOf(vbCr) <> -1 Then
            s = s.Replace(vbCr, "\r")
        End If

        If s.IndexOf(vbLf) <> -1 Then
            s = s.Replace(vbLf, "\f")
        End If

        If s.IndexOf(vbTab) <> -1 Then
            s = s.Replace(vbTab, "\t")
        End If

        If s.IndexOf(Chr(34)) = -1 Then
            Return s
        End If

        Return s.Replace(Chr(34), "\" & Chr(34))
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Show SaveFileDialog for the user to select a save location
            Dim saveDialog As New SaveFileDialog()
            saveDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            saveDialog.Title = "Save Chat Log"
            If saveDialog.ShowDialog() = DialogResult.OK Then
                ' Write the contents of txtAnswer to the selected file
                Using writer As New StreamWriter(saveDialog.FileName)
                    ' Only plain text is saved; the colours and bold are lost.
                    writer.Write(txtAnswer.Text)
                End Using

                ' Notify the user
                MessageBox.Show("Chat log exported successfully.", "Export Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error saving the file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
