using System;
using System.Collections.Generic;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;
using StandIn;
using Xunit;
using static Vivacity_Whisper.Tests.Dialogs;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Vivacity_Whisper.Tests
{
    public class frmWhisperTests : IDisposable
    {
        readonly ServiceStandIn service = new ServiceStandIn();
        readonly frmWhisper form = new frmWhisper();
        readonly string wav = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".wav");

        public frmWhisperTests()
        {
            // Only the port is taken from apiUrl, so the form's requests to the configured URL
            // reach this listener on 127.0.0.1.
            service.Start(new Uri(ConfigurationManager.AppSettings["apiUrl"]).Port);
            // The constructor waits for espeak-ng to exit so that the WAV file exists before any
            // test browses to it.
            Process.Start("espeak-ng", "-v en-us+m3 -s 140 -w \"" + wav + "\" \"hello world\"").WaitForExit();
            form.Show();
        }

        public void Dispose()
        {
            form.Dispose();
            service.Stop();
            File.Delete(wav);
        }

        Control Box(string name)
        {
            return form.Controls.Find(name, true)[0];
        }

        List<string> Click(string button, string path = null)
        {
            // Returns the message-box texts shown while the click ran, and types path into any
            // file dialog it opens.
            return Answer(((Button)Box(button)).PerformClick, path);
        }

        [Fact]
        public void StartOpensTheWindow()
        {
            // Main blocks in Application.Run until Answer closes the new window, so the window's
            // title is the only text noted.
            var shown = Answer(() => typeof(frmWhisper).Assembly.EntryPoint.Invoke(null, null));

            Assert.Equal(new[] { "Whisper" }, shown);
        }

        [Fact]
        public void BrowseFileShowsThePath()
        {
            Click("loadbtn", wav);

            Assert.Equal(wav, Box("filenamelabel").Text);
        }

        [Fact]
        public void TranscribeShowsTheSpokenWords()
        {
            Box("apikeytxt").Text = "sk-test";
            Click("loadbtn", wav);
            Click("transcrbtn");

            // The result holds the recognized words, then a blank line, then the success note.
            Assert.StartsWith("hello world\r\n\r\nTranscription successful!", Box("resulttxt").Text);
        }

        [Fact]
        public void TranslateShowsTheEnglishWords()
        {
            Box("apikeytxt").Text = "sk-test";
            Click("loadbtn", wav);
            ((ComboBox)Box("ComboBox1")).SelectedItem = "Italian";
            Click("Button1");

            Assert.StartsWith("hello world\r\n\r\nTranscription and Translation successful!", Box("resulttxt").Text);
        }

        [Fact]
        public void TranscribeWithNoFileAsksForOne()
        {
            Assert.Equal(new[] { "Please select an audio file before converting." }, Click("transcrbtn"));
        }

        [Fact]
        public void TranslateWithNoLanguageShowsTheError()
        {
            Box("apikeytxt").Text = "sk-test";
            Click("loadbtn", wav);
            // With no language chosen, the expected message is the null-reference text, and the
            // result box stays empty.
            Assert.Equal(new[] { "Error occurred: Object reference not set to an instance of an object" }, Click("Button1"));
            Assert.Equal("", Box("resulttxt").Text);
        }
    }
}
