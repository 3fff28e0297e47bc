using System;
using System.Configuration;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace serialport.Tests
{
    /// <summary>
    /// Starts the meter tool once, through its own Main, on an STA thread of its own, and runs test
    /// code on that thread. Form1's controls are private fields, read here by name.
    /// </summary>
    public static class MeterTool
    {
        private static Form1 form;

        public static Form1 MainForm
        {
            get
            {
                if (form == null)
                {
                    // The program reads its App.config (UpgradeStr) through ConfigurationManager,
                    // which takes the process's config file: under the test runner that is the
                    // runner's, so it is pointed at the program's own, as when the program runs
                    // (Mono keeps the name in the domain's setup and caches what it has read).
                    PropertyInfo setup = typeof(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.NonPublic | BindingFlags.Instance);
                    ((AppDomainSetup)setup.GetValue(AppDomain.CurrentDomain)).ConfigurationFile = typeof(Form1).Assembly.Location + ".config";
                    object configSystem = typeof(ConfigurationManager).GetField("configSystem", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
                    configSystem.GetType().GetField("cfg", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(configSystem, null);
                    Thread program = new Thread(() => typeof(Form1).Assembly.EntryPoint.Invoke(null, null));
                    program.SetApartmentState(ApartmentState.STA);
                    program.IsBackground = true;
                    program.Start();
                    WaitFor(() => Application.OpenForms.OfType<Form1>().Any(f => f.IsHandleCreated && f.Visible));
                    form = Application.OpenForms.OfType<Form1>().First();
                }
                return form;
            }
        }

        public static T OnUi<T>(Func<T> code)
        {
            return (T)MainForm.Invoke(code);
        }

        public static void OnUi(Action code)
        {
            MainForm.Invoke(code);
        }

        /// <summary>The form's control (or other field) of that name.</summary>
        public static T Get<T>(string name)
        {
            return (T)typeof(Form1).GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(MainForm);
        }

        public static void Click(string button)
        {
            OnUi(() => Get<Button>(button).PerformClick());
        }

        public static string LogText
        {
            get { return OnUi(() => MainForm.txtReceived.Text); }
        }

        /// <summary>Opens or closes the port with its button, unless it already is so.</summary>
        public static void Port(bool open)
        {
            if (OnUi(() => MainForm.comport.IsOpen) != open)
            {
                Click("btnOpenCom");
            }
        }

        /// <summary>
        /// Opens the port and enters a 12-digit meter address under the default protocol, with no
        /// vendor code and no wake-up prefix, and forgets what the device received before.
        /// </summary>
        public static void Meter(string address)
        {
            Port(true);
            OnUi(() =>
            {
                Get<ComboBox>("comboBox3").Text = "";
                Get<ComboBox>("comboBox1").Text = "12";
                Get<TextBox>("CollectAddr").Text = address;
                Get<TextBox>("CollectCode").Text = "";
                Get<TextBox>("txt_code").Text = "";
                Get<CheckBox>("IsStart").Checked = false;
            });
            Device.Clear();
        }

        /// <summary>
        /// Clicks the button on the program's thread, answers the modal window that the click opens
        /// and gives that window's message.
        /// </summary>
        public static string ClickAndAnswer(string button, Action<Form> answer = null)
        {
            IAsyncResult click = MainForm.BeginInvoke(new Action(() => Get<Button>(button).PerformClick()));
            string message = Answer(answer);
            MainForm.EndInvoke(click);
            return message;
        }

        /// <summary>
        /// Waits for a modal window of the program, answers it (by default with its accept button,
        /// such as a message box's OK) and gives its message: a message box's text (Mono keeps it
        /// in a private field), or else the window's title.
        /// </summary>
        public static string Answer(Action<Form> answer = null)
        {
            Form window = null;
            WaitFor(() => (window = OnUi(() => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Modal && f.Visible))) != null);
            return OnUi(() =>
            {
                FieldInfo text = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                string message = text != null ? (string)text.GetValue(window) : window.Text;
                if (answer != null)
                {
                    answer(window);
                }
                else
                {
                    window.AcceptButton.PerformClick();
                }
                return message;
            });
        }

        /// <summary>Waits up to five seconds for the condition.</summary>
        public static void WaitFor(Func<bool> condition)
        {
            DateTime until = DateTime.Now.AddSeconds(5);
            while (!condition())
            {
                if (DateTime.Now > until)
                {
                    throw new TimeoutException();
                }
                Thread.Sleep(20);
            }
        }
    }

    /// <summary>The serial device's side of the stand-in's pseudo-terminal pair (SERIAL_DEVICE).</summary>
    public static class Device
    {
        private static SerialPort port;

        private static SerialPort Side
        {
            get
            {
                if (port == null)
                {
                    port = new SerialPort(Environment.GetEnvironmentVariable("SERIAL_DEVICE"));
                    port.ReadTimeout = 3000;
                    port.Open();
                }
                return port;
            }
        }

        /// <summary>Forgets whatever the program sent before.</summary>
        public static void Clear()
        {
            Thread.Sleep(200);
            Side.DiscardInBuffer();
        }

        /// <summary>Reads count bytes the program sent, as hex text such as "68 10 16".</summary>
        public static string Receive(int count)
        {
            byte[] bytes = new byte[count];
            for (int i = 0; i < count; i++)
            {
                bytes[i] = (byte)Side.ReadByte();
            }
            return BitConverter.ToString(bytes).Replace("-", " ");
        }

        /// <summary>Asserts that the program sent this hex text next.</summary>
        public static void Expect(string frame)
        {
            Assert.Equal(frame, Receive(frame.Split(' ').Length));
        }

        /// <summary>Asserts that the program sent nothing.</summary>
        public static void Silent()
        {
            Thread.Sleep(300);
            Assert.Equal(0, Side.BytesToRead);
        }

        /// <summary>
        /// Writes the bytes to the program. Mono never raises SerialPort.DataReceived, so once the
        /// bytes wait on the program's port, the event is raised here on a thread of its own, as
        /// the runtime would.
        /// </summary>
        public static void Send(string hex)
        {
            byte[] bytes = hex.Split(' ').Select(b => Convert.ToByte(b, 16)).ToArray();
            Side.Write(bytes, 0, bytes.Length);
            SerialPort program = MeterTool.MainForm.comport;
            MeterTool.WaitFor(() => program.BytesToRead >= bytes.Length);
            MethodInfo raise = typeof(SerialPort).GetMethod("OnDataReceived", BindingFlags.NonPublic | BindingFlags.Instance, null, new[] { typeof(SerialDataReceivedEventArgs) }, null);
            object chars = Activator.CreateInstance(typeof(SerialDataReceivedEventArgs), BindingFlags.NonPublic | BindingFlags.Instance, null, new object[] { SerialData.Chars }, null);
            new Thread(() => raise.Invoke(program, new[] { chars })).Start();
        }

        /// <summary>The frame body, spaced hex, followed by its sum byte and 16.</summary>
        public static string Frame(string body)
        {
            int sum = body.Split(' ').Sum(b => Convert.ToInt32(b, 16));
            return body + " " + (sum & 0xFF).ToString("X2") + " 16";
        }
    }
}
