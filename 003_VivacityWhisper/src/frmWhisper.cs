/*
 * A desktop form that lets the user pick an audio file and send it, with the key typed into
 * apikeytxt, to an HTTP service whose base address comes from the apiUrl setting in App.config.
 * loadbtn_Click stores the chosen path and shows it in filenamelabel. The two upload handlers read
 * the path back from that label, not from the filePath field, and each builds the same
 * multipart/form-data body by hand. Both POST the body with a per-click WebClient, parse the JSON
 * reply, and put its "text" value into resulttxt. transcrbtn_Click posts to /audio/transcriptions,
 * and Button1_Click adds a prompt built from the ComboBox1 language and posts to
 * /audio/translations.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Text;
using System.Web.Script.Serialization;
using System.Windows.Forms;

namespace Vivacity_Whisper
{
    public partial class frmWhisper : Form
    {
        #region Fields

        /// <summary>
        /// Holds the last path chosen in the file dialog; loadbtn_Click writes it, while the upload
        /// handlers declare their own local named filePath.
        /// </summary>
        private string filePath;

        /// <summary>The service's base address, from the apiUrl setting in App.config.</summary>
        private readonly string apiUrl = (string)new System.Configuration.AppSettingsReader().GetValue("apiUrl", typeof(string));
        #endregion

        #region Constructors/Destructors

        /// <summary>
        /// InitializeComponent assigns each control through its designer property, and those
        /// setters attach the Click handlers below, so the buttons do nothing until this call has
        /// run.
        /// </summary>
        [DebuggerNonUserCode()]
        public frmWhisper()
        {
            this.InitializeComponent();
        }
        #endregion

        #region EventHandlers

        /// <summary>
        /// Shows a file dialog limited to .wav, .m4a and .mp3 files; a successful pick updates both
        /// the field and the label the upload handlers read.
        /// </summary>
        private void loadbtn_Click( Object sender, EventArgs e)
        {
            OpenFileDialog openFileDialog = new OpenFileDialog();
            openFileDialog.Filter = "Audio Files|*.wav;*.m4a;*.mp3"; // Filter for .wav, .m4a and .mp3 files
            openFileDialog.Title = "Select an audio file";
            
             // On Cancel or close, neither the field nor the label changes, so a previously chosen
             // file stays selected.
             if (openFileDialog.ShowDialog() == DialogResult.OK)
            {
             // Get the path when the user clicks "Open"
             filePath = openFileDialog.FileName;
             
             // Display the file path in the label
                 filenamelabel.Text = filePath;
             }
        }
         

        /// <summary>
        /// Uploads the file as a "file" part plus a "model" part and shows the returned transcript;
        /// every failure inside the try, from reading the file to a non-success HTTP status, ends
        /// in a message box.
        /// </summary>
        private void transcrbtn_Click( Object sender, EventArgs e)
        {
            string apiKey = apikeytxt.Text;
            // The designer sets no text on filenamelabel, so it stays empty until a file is
            // chosen, and the check below then shows the prompt message.
            string filePath = filenamelabel.Text;

            if (!string.IsNullOrEmpty(filePath))
            {
                // Only the name, not the directory, goes into the filename attribute of the file
                // part.
                string fileName = Path.GetFileName(filePath);

                // Enabling TLS 1.1 and TLS 1.2 for the connection
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 | System.Net.SecurityProtocolType.Tls12;

                // A new client per click means the Authorization and Content-Type headers added
                // below never pile up across clicks.
                using (WebClient client = new WebClient())
                {
                    // The key is sent exactly as typed; an empty box still sends the header with
                    // just "Bearer ".
                    client.Headers.Add("Authorization", "Bearer " + apiKey);

                    try
                    {
                        // Specify the boundary value
                        byte[] fileData = File.ReadAllBytes(filePath);
                        // The boundary is a run of dashes followed by the current tick count in
                        // lowercase hex, so a tick count of 255 would end in "ff"; each part then
                        // opens with "--" plus this value.
                        string boundary = "---------------------------" + DateTime.Now.Ticks.ToString("x");
                        client.Headers.Add("Content-Type", "multipart/form-data; boundary=" + boundary);

                        // Construct the multipart/form-data byte array
                        using (MemoryStream ms = new MemoryStream())
                        {
                            // ASCIIEncoding turns any character outside ASCII into '?', so a file
                            // name with accented letters reaches the server altered.
                            ASCIIEncoding ascii = new ASCIIEncoding();
                            ms.Write(ascii.GetBytes("--" + boundary + "\r\n"), 0, ascii.GetByteCount("--" + boundary + "\r\n"));
                            ms.Write(ascii.GetBytes("Content-Disposition: form-data; name=\"file\"; filename=\"" + fileName + "\"\r\n"), 0, ascii.GetByteCount("Content-Disposition: form-data; name=\"file\"; filename=\"" + fileName + "\"\r\n"));
                            ms.Write(ascii.GetBytes("Content-Type: application/octet-stream\r\n\r\n"), 0, ascii.GetByteCount("Content-Type: application/octet-stream\r\n\r\n"));
                            // The audio bytes are copied unchanged between the part headers and
                            // the trailing CRLF.
                            ms.Write(fileData, 0, fileData.Length);
                            ms.Write(ascii.GetBytes("\r\n"), 0, ascii.GetByteCount("\r\n"));

                            // Add the model parameter
                            ms.Write(ascii.GetBytes("--" + boundary + "\r\n"), 0, ascii.GetByteCount("--" + boundary + "\r\n"));
                            ms.Write(ascii.GetBytes("Content-Disposition: form-data; name=\"model\"\r\n\r\n"), 0, ascii.GetByteCount("Content-Disposition: form-data; name=\"model\"\r\n\r\n"));
                            ms.Write(ascii.GetBytes("whisper-1\r\n"), 0, ascii.GetByteCount("whisper-1\r\n"));

                            // The closing delimiter is the boundary with "--" on both sides;
                            // without it the body is an unterminated multipart message.
                            ms.Write(ascii.GetBytes("--" + boundary + "--\r\n"), 0, ascii.GetByteCount("--" + boundary + "--\r\n"));

                            // Make the POST request with the multipart/form-data byte array
                            byte[] responsebytes = client.UploadData(apiUrl + "/audio/transcriptions", "POST", ms.ToArray());
                            // The reply is decoded as UTF-8, so non-ASCII characters in the
                            // transcript survive.
                            string json = Encoding.UTF8.GetString(responsebytes);

                            JavaScriptSerializer jsSerializer = new JavaScriptSerializer();
                            // Deserializing into a dictionary keeps only the top-level keys, so
                            // "text" must sit at the top level of the JSON.
                            Dictionary<string, object> responseDict = jsSerializer.Deserialize<Dictionary<string, object>>(json);

                            if (responseDict.ContainsKey("text"))
                            {
                                string transcription = responseDict["text"].ToString();
                                // Replaces whatever resulttxt held before instead of appending to
                                // it.
                                resulttxt.Text = transcription + "\r\n\r\nTranscription successful!\r\n-----------------------------------\r\n";
                            }
                            else
                            {
                                MessageBox.Show("Response does not contain 'text'.");
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Shows only the exception message; no text is written to logtxt.
                        MessageBox.Show("Error occurred: " + ex.Message);
                    }
                }
            }
            else
            {
                MessageBox.Show("Please select an audio file before converting.");
            }
        }

        /// <summary>
        /// Builds the same body as transcrbtn_Click plus a "prompt" part, and posts it to the
        /// translations path.
        /// </summary>
        private void Button1_Click( Object sender, EventArgs e)
        {
            string apiKey = apikeytxt.Text;
            string filePath = filenamelabel.Text;

            if (!string.IsNullOrEmpty(filePath))
            {
                string fileName = Path.GetFileName(filePath);

                // Enabling TLS 1.1 and TLS 1.2 for the connection
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 | System.Net.SecurityProtocolType.Tls12;

                using (WebClient client = new WebClient())
                {
                    client.Headers.Add("Authorization", "Bearer " + apiKey);

                    try
                    {
                        // Specify the boundary value
                        byte[] fileData = File.ReadAllBytes(filePath);
                        string boundary = "---------------------------" + DateTime.Now.Ticks.ToString("x");
                        client.Headers.Add("Content-Type", "multipart/form-data; boundary=" + boundary);

                        // Construct the multipart/form-data byte array
                        using (MemoryStream ms = new MemoryStream())
                        {
                            ASCIIEncoding ascii = new ASCIIEncoding();
                            ms.Write(ascii.GetBytes("--" + boundary + "\r\n"), 0, ascii.GetByteCount("--" + boundary + "\r\n"));
                            ms.Write(ascii.GetBytes("Content-Disposition: form-data; name=\"file\"; filename=\"" + fileName + "\"\r\n"), 0, ascii.GetByteCount("Content-Disposition: form-data; name=\"file\"; filename=\"" + fileName + "\"\r\n"));
                            ms.Write(ascii.GetBytes("Content-Type: application/octet-stream\r\n\r\n"), 0, ascii.GetByteCount("Content-Type: application/octet-stream\r\n\r\n"));
                            ms.Write(fileData, 0, fileData.Length);
                            ms.Write(ascii.GetBytes("\r\n"), 0, ascii.GetByteCount("\r\n"));

                            // Add the model parameter
                            ms.Write(ascii.GetBytes("--" + boundary + "\r\n"), 0, ascii.GetByteCount("--" + boundary + "\r\n"));
                            ms.Write(ascii.GetBytes("Content-Disposition: form-data; name=\"model\"\r\n\r\n"), 0, ascii.GetByteCount("Content-Disposition: form-data; name=\"model\"\r\n\r\n"));
                            ms.Write(ascii.GetBytes("whisper-1\r\n"), 0, ascii.GetByteCount("whisper-1\r\n"));

                            // Add the prompt parameter
                            ms.Write(ascii.GetBytes("--" + boundary + "\r\n"), 0, ascii.GetByteCount("--" + boundary + "\r\n"));
                            // The prompt part follows the model part and comes before the closing
                            // delimiter, in the same layout as the other parts.
                            ms.Write(ascii.GetBytes("Content-Disposition: form-data; name=\"prompt\"\r\n\r\n"), 0, ascii.GetByteCount("Content-Disposition: form-data; name=\"prompt\"\r\n\r\n"));
                            // If no language has been picked, SelectedItem is null, and the
                            // resulting exception is caught below and shown as "Error occurred".
                            string mylang = ComboBox1.SelectedItem.ToString();
                            // Choosing "German", for example, gives the prompt "translate from
                            // German to English".
                            string theprompt = "translate from " + mylang + " to English";
                            ms.Write(ascii.GetBytes(theprompt + "\r\n"), 0, ascii.GetByteCount(theprompt + "\r\n"));

                            ms.Write(ascii.GetBytes("--" + boundary + "--\r\n"), 0, ascii.GetByteCount("--" + boundary + "--\r\n"));

                            // Make the POST request to the translation endpoint with the multipart/form-data byte array
                            byte[] responsebytes = client.UploadData(apiUrl + "/audio/translations", "POST", ms.ToArray());
                            string json = Encoding.UTF8.GetString(responsebytes);

                            JavaScriptSerializer jsSerializer = new JavaScriptSerializer();
                            Dictionary<string, object> responseDict = jsSerializer.Deserialize<Dictionary<string, object>>(json);

                            if (responseDict.ContainsKey("text"))
                            {
                                string transcription = responseDict["text"].ToString();
                                // The reply's "text" value replaces the box contents, followed by
                                // a longer success banner than the one used for transcription.
                                resulttxt.Text = transcription + "\r\n\r\nTranscription and Translation successful!\r\n---------------------------------------------------------\r\n";
                            }
                            else
                            {
                                MessageBox.Show("Response does not contain 'text'.");
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("Error occurred: " + ex.Message);
                    }
                }
            }
            else
            {
                MessageBox.Show("Please select an audio file before converting.");
            }  
        }
        #endregion
    }
}
