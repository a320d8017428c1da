Imports System.Configuration
Imports System.IO
Imports StandIn

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the PDF client form while a local service listens on the port from apiUrl, using a small
''' PDF that the constructor writes to a unique temp path. Click presses a named button and answers
''' the file and message dialogs it opens. Upload sets the key, browses to a file and uploads it,
''' which is the setup most tests start from. Label2 holds state between steps: the chosen path
''' after Browse, the source id after Upload, and the result after Delete. Dispose closes the form,
''' stops the service and deletes the PDF.
''' </summary>
Public Class chatPDFTests
    Implements IDisposable

    Private ReadOnly service As New ServiceStandIn()
    Private ReadOnly form As New chatPDF()
    ''' <summary>
    ''' A new GUID per test instance keeps each test's file apart from the others.
    ''' </summary>
    Private ReadOnly pdf As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".pdf")

    Public Sub New()
        service.Start(New Uri(ConfigurationManager.AppSettings("apiUrl")).Port)
        ' A one-page PDF with a line of three sentences in the standard Helvetica font.
        Dim text = "BT /F1 12 Tf 72 720 Td (The cat sat on the mat. Rivers flow to the sea. Mountains are tall.) Tj ET"
        ' The stream's /Length is computed from text.Length, so it matches the content written
        ' between stream and endstream.
        System.IO.File.WriteAllText(pdf, "%PDF-1.4" & vbLf &
            "1 0 obj << /Type /Catalog /Pages 2 0 R >> endobj" & vbLf &
            "2 0 obj << /Type /Pages /Kids [3 0 R] /Count 1 >> endobj" & vbLf &
            "3 0 obj << /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Contents 4 0 R" &
            " /Resources << /Font << /F1 << /Type /Font /Subtype /Type1 /BaseFont /Helvetica >> >> >> >> endobj" & vbLf &
            "4 0 obj << /Length " & text.Length & " >> stream" & vbLf & text & vbLf & "endstream endobj" & vbLf &
            "trailer << /Root 1 0 R >>" & vbLf & "%%EOF" & vbLf)
        ' The form is shown without Answer, so its Load is expected to open no dialog.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        service.Stop()
        System.IO.File.Delete(pdf)
    End Sub

    Private Function Box(name As String) As Object
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' When a file dialog opens, Answer types path into it and presses its accept button.
    ''' </summary>
    Private Function Click(button As String, Optional path As String = Nothing) As List(Of String)
        Return Answer(Sub() Box(button).PerformClick(), path)
    End Function

    ''' <summary>
    ''' Only the upload click's messages are returned. The Browse click is expected to open only the
    ''' file dialog.
    ''' </summary>
    Private Function Upload(file As String) As List(Of String)
        Box("apikeyTxt").Text = "pdf-key"
        Click("browseBtn", file)
        Return Click("uploadBtn")
    End Function

    <Fact>
    Public Sub StartOpensTheWindow()
        Dim shown = Answer(Sub() GetType(chatPDF).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))

        ' Only the window title appears, so starting the program opens no message box.
        Assert.Equal({"ChatPDF Client"}, shown)
    End Sub

    <Fact>
    Public Sub BrowseFileShowsThePath()
        Click("browseBtn", pdf)

        Assert.Equal(pdf, Box("Label2").Text)
    End Sub

    <Fact>
    Public Sub UploadFileShowsTheSourceId()
        Dim shown = Upload(pdf)

        Assert.StartsWith("src_", Box("Label2").Text)
        ' The success message embeds the same id that Label2 now shows.
        Assert.Equal({"PDF uploaded. Source ID: " & Box("Label2").Text}, shown)
    End Sub

    <Fact>
    Public Sub CreateSummaryShowsTheReplyFromThePdf()
        Upload(pdf)
        Click("summarizeBtn")

        ' The summary reply holds a sentence from the PDF's own text, which proves the uploaded
        ' content was read.
        Assert.Contains("LanvoNor: Rivers flow to the sea.", Box("chatTxt").Text)
    End Sub

    <Fact>
    Public Sub SendShowsTheReplyToTheQuestion()
        Upload(pdf)
        Box("promptTxt").Text = "What sat on the mat?"
        Click("sendBtn")

        Assert.Contains("Request: What sat on the mat?", Box("chatTxt").Text)
        Assert.Contains("LanvoNor: The cat sat on the mat.", Box("chatTxt").Text)
        ' After sending, the prompt box is cleared.
        Assert.Equal("", Box("promptTxt").Text)
    End Sub

    <Fact>
    Public Sub DeleteFileForgetsTheSource()
        Click("browseBtn", pdf)
        ' Browsing alone does not upload the file, so Delete refuses.
        Assert.Equal({"Please upload a PDF first."}, Click("deleteBtn"))
        Upload(pdf)

        Assert.Equal({"PDF deleted successfully."}, Click("deleteBtn"))
        Assert.Equal("PDF deleted successfully.", Box("Label2").Text)
        ' After a delete, Summarize asks for an upload again, which shows that the source id is
        ' forgotten.
        Assert.Equal({"Please upload a PDF first."}, Click("summarizeBtn"))
    End Sub

    <Fact>
    Public Sub ExportSavesTheChatText()
        Upload(pdf)
        Click("summarizeBtn")
        ' The export sits beside the PDF under the same GUID and is deleted after the checks pass.
        Dim file = Path.ChangeExtension(pdf, ".txt")

        Assert.Equal({"Chat content exported successfully!"}, Click("exportBtn", file))
        Assert.Equal(Box("chatTxt").Text, System.IO.File.ReadAllText(file))
        System.IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub SummaryBeforeAnyUploadAsksForOne()
        Assert.Equal({"Please upload a PDF first."}, Click("summarizeBtn"))
    End Sub

    <Fact>
    Public Sub UploadingAFileThatIsNotAPdfShowsTheError()
        Dim text = Path.ChangeExtension(pdf, ".txt")
        System.IO.File.WriteAllText(text, "Just some words.")

        ' The service rejects content that is not a PDF with 400, and the form prefixes that error
        ' in its message.
        Assert.Equal({"Error uploading PDF: The remote server returned an error: (400) Bad Request."}, Upload(text))
        System.IO.File.Delete(text)
    End Sub

    <Fact>
    Public Sub DeletingASourceTheServiceNoLongerHasShowsItsReply()
        Upload(pdf)
        Dim id = Box("Label2").Text
        Using client As New Net.WebClient()
            client.Headers.Add("x-api-key", "pdf-key")
            ' The source is removed directly through the service with the same x-api-key header,
            ' so the form still holds the id. Its own Delete then shows the service's JSON error
            ' body.
            client.UploadString(ConfigurationManager.AppSettings("apiUrl") & "/sources/delete", "{""sources"": [""" & id & """]}")
        End Using

        Assert.Equal({"Error deleting PDF: {""error"":{""message"":""Source " & id & " not found.""}}"}, Click("deleteBtn"))

    End Sub
End Class
