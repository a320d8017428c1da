Imports System.Configuration
Imports System.IO
Imports StandIn

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the chat form through its controls while a local service listens on the port named in the
''' apiUrl setting. xUnit builds a fresh form and service for each test through the constructor and
''' Dispose. Send types a question, clicks Send and returns the text of any message box that the
''' click opens, using Answer to reply to it. Tests in the assembly run one at a time because they
''' share that port and Application.OpenForms.
''' </summary>
Public Class ChatGPTTests
    Implements IDisposable

    Private ReadOnly service As New ServiceStandIn()
    Private ReadOnly form As New frmGPTChat()

    Public Sub New()
        ' The port comes from apiUrl, so the form's requests reach this service, which starts
        ' before each test runs.
        service.Start(New Uri(ConfigurationManager.AppSettings("apiUrl")).Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        service.Stop()
    End Sub

    Private Function Box(name As String) As Object
        ' Find searches nested containers too, and indexing with 0 throws if no control has that
        ' name. The Object result lets callers reach Text and PerformClick through late binding.
        Return form.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Shows the form with an API key typed in, so its Load handler has no warning.</summary>
    Private Sub ShowWithKey()
        Box("TextBox1").Text = "sk-test"
        form.Show()
    End Sub

    Private Function Send(question As String) As List(Of String)
        Box("txtQuestion").Text = question
        ' The list is empty when the click opens no message box.
        Return Answer(Sub() Box("btnSend").PerformClick())
    End Function

    <Fact>
    Public Sub StartShowsTheKeyWarningThenTheChatWindow()
        ' Runs the program's entry point with no arguments. Answer notes the key warning box, then
        ' the main window's title, and closing that window ends Application.Run.
        Dim shown = Answer(Sub() GetType(frmGPTChat).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))

        Assert.Equal({"Please make sure enter your OpenAI API key in the input box.", "ChatGPT"}, shown)
    End Sub

    <Fact>
    Public Sub SendMessageShowsEachAnswerAndSendsTheHistory()
        ShowWithKey()
        Send("What is the capital of France?")
        Send("And of Italy?")

        Dim chat = Box("txtAnswer").Text
        Assert.Contains("Me: What is the capital of France?", chat)
        Assert.Contains("Chat GPT: You said: What is the capital of France? (1 messages in this request)", chat)
        ' The second reply reports 3 messages where the first reported 1, which shows that earlier
        ' messages travel with the new question.
        Assert.Contains("Chat GPT: You said: And of Italy? (3 messages in this request)", chat)
    End Sub

    <Fact>
    Public Sub ExportChatSavesTheChatText()
        ShowWithKey()
        Send("Hello there")
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")

        ' Answer types this path into the save dialog and presses Save.
        Dim shown = Answer(Sub() Box("Button1").PerformClick(), file)

        Dim saved = System.IO.File.ReadAllText(file)
        Assert.Equal({"Chat log exported successfully."}, shown)
        Assert.Equal(Box("txtAnswer").Text, saved)
        Assert.Contains("You said: Hello there", saved)
        ' The file is deleted only if every assertion above passes.
        System.IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub AnEmptyQuestionIsNotSent()
        ShowWithKey()

        Assert.Equal({"Type in your question!"}, Send(""))
        Assert.Equal("", Box("txtAnswer").Text)
    End Sub

    <Fact>
    Public Sub AnEmptyKeyBringsTheServiceRefusal()
        ' No key is typed, so Answer replies to the warning that the form shows when it opens. The
        ' service then refuses the request, and the form writes the 401 error into the answer box.
        Answer(AddressOf form.Show)
        Send("Hello there")

        Assert.Contains("Error: The remote server returned an error: (401) Unauthorized.", Box("txtAnswer").Text)
    End Sub
End Class
