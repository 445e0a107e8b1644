using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace KeyLinkIIICsApp.Tests {
    /// <summary>
    /// Runs MainForm as Program.Main does, shown and polled by its own timer, against the reader
    /// stand-in. Each modal window that the form opens (the Configure Programmer dialog, the
    /// open-file dialog, the Flash reminder) gets the next queued answer.
    /// </summary>
    class Driver : IDisposable {
        public readonly MainForm Main;
        private readonly Queue<Action<Form>> m_answers = new Queue<Action<Form>>();
        private readonly System.Windows.Forms.Timer m_answerTimer = new System.Windows.Forms.Timer { Interval = 50 };
        // Mono shows the open-file dialog again with the DialogResult of its last answer.
        private Form m_answered;

        static Driver() {
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException);
        }

        /// <summary>
        /// Shows the form and answers the dialog that its first tick opens.
        /// </summary>
        public Driver(params Action<Form>[] answers) {
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory);
            Main = new MainForm();
            foreach (Action<Form> a in answers) {
                m_answers.Enqueue(a);
            }
            m_answerTimer.Tick += answerTimer_Tick;
            m_answerTimer.Start();
            Main.Show();
            WaitFor(() => m_answers.Count == 0);
        }

        private void answerTimer_Tick(object sender, EventArgs e) {
            if (m_answers.Count == 0) {
                return;
            }
            foreach (Form f in Application.OpenForms) {
                if (f.Modal && (f.DialogResult == DialogResult.None || f != m_answered)) {
                    m_answered = f;
                    m_answers.Dequeue()(f);
                    return;
                }
            }
        }

        /// <summary>Clicks a main form button; the answers handle the windows that it opens.</summary>
        public void Click(string name, params Action<Form>[] answers) {
            foreach (Action<Form> a in answers) {
                m_answers.Enqueue(a);
            }
            m_answered = null;
            Ctl<Button>(Main, name).PerformClick();
            Assert.Empty(m_answers);
        }

        /// <summary>Lets the form's own timer poll the reader once more.</summary>
        public void Tick() {
            DateTime until = DateTime.Now.AddMilliseconds(700);
            WaitFor(() => DateTime.Now > until);
        }

        private void WaitFor(Func<bool> done) {
            DateTime deadline = DateTime.Now.AddSeconds(20);
            while (!done()) {
                if (DateTime.Now > deadline) {
                    throw new TimeoutException();
                }
                Application.DoEvents();
                Thread.Sleep(10);
            }
            Application.DoEvents();
        }

        public string Text(string name) {
            return Ctl<Control>(Main, name).Text;
        }

        public void SetText(string name, string value) {
            Ctl<Control>(Main, name).Text = value;
        }

        public void Check(string name, bool value) {
            Ctl<CheckBox>(Main, name).Checked = value;
        }

        public bool Checked(string name) {
            return Ctl<CheckBox>(Main, name).Checked;
        }

        /// <summary>The transcript, one entry a line.</summary>
        public string[] Lines() {
            return Text("transcript").Replace("\r", "").TrimEnd('\n').Split('\n');
        }

        public string LastLine() {
            return Lines().Last();
        }

        public static T Ctl<T>(Control owner, string name) where T : Control {
            return (T)owner.Controls.Find(name, true)[0];
        }

        /// <summary>Selects the product with this code in the dialog's tree.</summary>
        public static void Choose(Form f, string code) {
            TreeView tree = Ctl<TreeView>(f, "treeView");
            foreach (TreeNode root in tree.Nodes) {
                foreach (TreeNode node in root.Nodes) {
                    if (node.Text.EndsWith("(" + code + ")")) {
                        tree.SelectedNode = node;
                    }
                }
            }
        }

        /// <summary>Chooses the product with this code and presses OK, then the Flash reminder's OK.</summary>
        public static Action<Form>[] Pick(string code) {
            Action<Form> answer = f => {
                Choose(f, code);
                Ctl<Button>(f, "button_OK").PerformClick();
            };
            return code[1] == 'F' ? new[] { answer, Accept } : new[] { answer };
        }

        /// <summary>Types a code in the dialog and presses OK.</summary>
        public static Action<Form> Type(string code) {
            return f => {
                Ctl<TextBox>(f, "textBox_Code").Text = code;
                Ctl<Button>(f, "button_OK").PerformClick();
            };
        }

        public static Action<Form> Press(string button) {
            return f => Ctl<Button>(f, button).PerformClick();
        }

        /// <summary>Presses the default button, such as the Flash reminder's OK.</summary>
        public static readonly Action<Form> Accept = f => f.AcceptButton.PerformClick();

        /// <summary>Types a path in the open-file dialog and presses Open.</summary>
        public static Action<Form> OpenFile(string path) {
            return f => {
                f.ActiveControl.Text = path;
                f.AcceptButton.PerformClick();
            };
        }

        /// <summary>The key's bytes, read through the stand-in.</summary>
        public static byte[] KeyBytes(uint offset, uint count) {
            byte[] data = new byte[count];
            Assert.Equal(0u, Dk.Serial.readKey(data, count, offset));
            return data;
        }

        public void Dispose() {
            m_answerTimer.Stop();
            if (!Main.IsDisposed) {
                Main.Close();
            }
            Environment.SetEnvironmentVariable("DKESTUB_NO_KEY", null);
        }
    }
}
