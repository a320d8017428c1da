namespace Vivacity_Whisper
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmWhisper : System.Windows.Forms.Form
    {
        private System.ComponentModel.IContainer components;

        [System.Runtime.CompilerServices.AccessedThroughProperty("loadbtn")]
        private System.Windows.Forms.Button _loadbtn;
        [System.Runtime.CompilerServices.AccessedThroughProperty("resulttxt")]
        private System.Windows.Forms.TextBox _resulttxt;
        [System.Runtime.CompilerServices.AccessedThroughProperty("transcrbtn")]
        private System.Windows.Forms.Button _transcrbtn;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Button1")]
        private System.Windows.Forms.Button _Button1;
        [System.Runtime.CompilerServices.AccessedThroughProperty("logtxt")]
        private System.Windows.Forms.TextBox _logtxt;
        [System.Runtime.CompilerServices.AccessedThroughProperty("LabelLoad")]
        private System.Windows.Forms.Label _LabelLoad;
        [System.Runtime.CompilerServices.AccessedThroughProperty("filenamelabel")]
        private System.Windows.Forms.Label _filenamelabel;
        [System.Runtime.CompilerServices.AccessedThroughProperty("GroupBox1")]
        private System.Windows.Forms.GroupBox _GroupBox1;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Label1")]
        private System.Windows.Forms.Label _Label1;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Label2")]
        private System.Windows.Forms.Label _Label2;
        [System.Runtime.CompilerServices.AccessedThroughProperty("apikeytxt")]
        private System.Windows.Forms.TextBox _apikeytxt;
        [System.Runtime.CompilerServices.AccessedThroughProperty("Label3")]
        private System.Windows.Forms.Label _Label3;
        [System.Runtime.CompilerServices.AccessedThroughProperty("ComboBox1")]
        private System.Windows.Forms.ComboBox _ComboBox1;

        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWhisper));
            this.loadbtn = new System.Windows.Forms.Button();
            this.resulttxt = new System.Windows.Forms.TextBox();
            this.transcrbtn = new System.Windows.Forms.Button();
            this.Button1 = new System.Windows.Forms.Button();
            this.logtxt = new System.Windows.Forms.TextBox();
            this.LabelLoad = new System.Windows.Forms.Label();
            this.filenamelabel = new System.Windows.Forms.Label();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.ComboBox1 = new System.Windows.Forms.ComboBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.apikeytxt = new System.Windows.Forms.TextBox();
            this.Label3 = new System.Windows.Forms.Label();
            this.GroupBox1.SuspendLayout();
            this.SuspendLayout();

            // loadbtn
            this.loadbtn.BackColor = System.Drawing.Color.Transparent;
            this.loadbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.loadbtn.Font = new System.Drawing.Font("Cambria", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.loadbtn.Location = new System.Drawing.Point(4, 19);
            this.loadbtn.Name = "loadbtn";
            this.loadbtn.Size = new System.Drawing.Size(156, 32);
            this.loadbtn.TabIndex = 0;
            this.loadbtn.Text = "Browse File";
            this.loadbtn.UseVisualStyleBackColor = false;

            // resulttxt
            this.resulttxt.Font = new System.Drawing.Font("Cambria", 11F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.resulttxt.Location = new System.Drawing.Point(12, 155);
            this.resulttxt.Multiline = true;
            this.resulttxt.Name = "resulttxt";
            this.resulttxt.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.resulttxt.Size = new System.Drawing.Size(737, 504);
            this.resulttxt.TabIndex = 1;

            // transcrbtn
            this.transcrbtn.BackColor = System.Drawing.Color.Transparent;
            this.transcrbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.transcrbtn.Font = new System.Drawing.Font("Cambria", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.transcrbtn.Location = new System.Drawing.Point(192, 19);
            this.transcrbtn.Name = "transcrbtn";
            this.transcrbtn.Size = new System.Drawing.Size(156, 32);
            this.transcrbtn.TabIndex = 4;
            this.transcrbtn.Text = "Transcribe";
            this.transcrbtn.UseVisualStyleBackColor = false;

            // Button1
            this.Button1.BackColor = System.Drawing.Color.Transparent;
            this.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.Button1.Font = new System.Drawing.Font("Cambria", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Button1.Location = new System.Drawing.Point(380, 19);
            this.Button1.Name = "Button1";
            this.Button1.Size = new System.Drawing.Size(156, 32);
            this.Button1.TabIndex = 5;
            this.Button1.Text = "Translate";
            this.Button1.UseVisualStyleBackColor = false;

            // logtxt
            this.logtxt.Location = new System.Drawing.Point(755, 176);
            this.logtxt.Multiline = true;
            this.logtxt.Name = "logtxt";
            this.logtxt.Size = new System.Drawing.Size(251, 483);
            this.logtxt.TabIndex = 6;

            // LabelLoad
            this.LabelLoad.AutoSize = true;
            this.LabelLoad.BackColor = System.Drawing.Color.Transparent;
            this.LabelLoad.Font = new System.Drawing.Font("Cambria", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.LabelLoad.Location = new System.Drawing.Point(6, 82);
            this.LabelLoad.Name = "LabelLoad";
            this.LabelLoad.Size = new System.Drawing.Size(71, 15);
            this.LabelLoad.TabIndex = 7;
            this.LabelLoad.Text = "Loaded file:";

            // filenamelabel
            this.filenamelabel.AutoSize = true;
            this.filenamelabel.Location = new System.Drawing.Point(86, 81);
            this.filenamelabel.Name = "filenamelabel";
            this.filenamelabel.Size = new System.Drawing.Size(0, 15);
            this.filenamelabel.TabIndex = 8;

            // GroupBox1
            this.GroupBox1.BackColor = System.Drawing.Color.Transparent;
            this.GroupBox1.Controls.Add(this.ComboBox1);
            this.GroupBox1.Controls.Add(this.loadbtn);
            this.GroupBox1.Controls.Add(this.transcrbtn);
            this.GroupBox1.Controls.Add(this.LabelLoad);
            this.GroupBox1.Controls.Add(this.Button1);
            this.GroupBox1.Controls.Add(this.filenamelabel);
            this.GroupBox1.Font = new System.Drawing.Font("Cambria", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.GroupBox1.Location = new System.Drawing.Point(12, 12);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(543, 100);
            this.GroupBox1.TabIndex = 9;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Control Panel";

            // ComboBox1
            this.ComboBox1.FormattingEnabled = true;
            this.ComboBox1.Items.AddRange(new object[] { "Italian", "English", "German", "Russian", "Spanish", "French", "Portoguese", "Polish", "Romanian" });
            this.ComboBox1.Location = new System.Drawing.Point(380, 58);
            this.ComboBox1.Name = "ComboBox1";
            this.ComboBox1.Size = new System.Drawing.Size(156, 23);
            this.ComboBox1.TabIndex = 9;

            // Label1
            this.Label1.AutoSize = true;
            this.Label1.BackColor = System.Drawing.Color.Transparent;
            this.Label1.Font = new System.Drawing.Font("Cambria", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Label1.Location = new System.Drawing.Point(755, 158);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(74, 15);
            this.Label1.TabIndex = 8;
            this.Label1.Text = "Activity log:";

            // Label2
            this.Label2.AutoSize = true;
            this.Label2.BackColor = System.Drawing.Color.Transparent;
            this.Label2.Font = new System.Drawing.Font("Cambria", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Label2.Location = new System.Drawing.Point(12, 137);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(86, 15);
            this.Label2.TabIndex = 10;
            this.Label2.Text = "Transcription:";

            // apikeytxt
            this.apikeytxt.Font = new System.Drawing.Font("Cambria", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.apikeytxt.Location = new System.Drawing.Point(755, 49);
            this.apikeytxt.Name = "apikeytxt";
            this.apikeytxt.Size = new System.Drawing.Size(251, 22);
            this.apikeytxt.TabIndex = 11;

            // Label3
            this.Label3.AutoSize = true;
            this.Label3.BackColor = System.Drawing.Color.Transparent;
            this.Label3.Font = new System.Drawing.Font("Cambria", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Label3.Location = new System.Drawing.Point(696, 51);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(53, 15);
            this.Label3.TabIndex = 12;
            this.Label3.Text = "API Key:";

            // frmWhisper
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 15F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = (System.Drawing.Image)resources.GetObject("$this.BackgroundImage");
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.ClientSize = new System.Drawing.Size(1018, 671);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.apikeytxt);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.logtxt);
            this.Controls.Add(this.resulttxt);
            this.DoubleBuffered = true;
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.Name = "frmWhisper";
            this.Text = "Whisper";
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #region Properties with control handling
        internal virtual System.Windows.Forms.Button loadbtn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _loadbtn;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                var handler = new System.EventHandler(loadbtn_Click);
                if (_loadbtn != null)
                    _loadbtn.Click -= handler;
                _loadbtn = value;
                if (_loadbtn != null)
                    _loadbtn.Click += handler;
            }
        }
        internal virtual System.Windows.Forms.TextBox resulttxt
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _resulttxt;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _resulttxt = value;
        }
        internal virtual System.Windows.Forms.Button transcrbtn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _transcrbtn;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                var handler = new System.EventHandler(transcrbtn_Click);
                if (_transcrbtn != null)
                    _transcrbtn.Click -= handler;
                _transcrbtn = value;
                if (_transcrbtn != null)
                    _transcrbtn.Click += handler;
            }
        }
        internal virtual System.Windows.Forms.Button Button1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _Button1;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set
            {
                var handler = new System.EventHandler(Button1_Click);
                if (_Button1 != null)
                    _Button1.Click -= handler;
                _Button1 = value;
                if (_Button1 != null)
                    _Button1.Click += handler;
            }
        }
        internal virtual System.Windows.Forms.TextBox logtxt
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _logtxt;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _logtxt = value;
        }
        internal virtual System.Windows.Forms.Label LabelLoad
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _LabelLoad;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _LabelLoad = value;
        }
        internal virtual System.Windows.Forms.Label filenamelabel
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _filenamelabel;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _filenamelabel = value;
        }
        internal virtual System.Windows.Forms.GroupBox GroupBox1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _GroupBox1;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _GroupBox1 = value;
        }
        internal virtual System.Windows.Forms.Label Label1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _Label1;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _Label1 = value;
        }
        internal virtual System.Windows.Forms.Label Label2
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _Label2;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _Label2 = value;
        }
        internal virtual System.Windows.Forms.TextBox apikeytxt
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _apikeytxt;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _apikeytxt = value;
        }
        internal virtual System.Windows.Forms.Label Label3
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _Label3;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _Label3 = value;
        }
        internal virtual System.Windows.Forms.ComboBox ComboBox1
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get => _ComboBox1;
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [System.Diagnostics.DebuggerNonUserCode()]
            set => _ComboBox1 = value;
        }
        #endregion
    }
}
