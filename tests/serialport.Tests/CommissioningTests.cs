/*
 * Runs the program's commissioning sequence over the test serial pair. Start resets the form's
 * step state and ticks IsStart. Each test then feeds meter replies through Device.Send and checks
 * the frames the program answers with, along with the labels and checkboxes it sets. Both tests
 * untick IsStart at the end so later tests don't run the sequence.
 */
using System.Drawing;
using System.Windows.Forms;
using Xunit;
using static serialport.Tests.MeterTool;

namespace serialport.Tests
{
    /// <summary>
    /// The commissioning sequence (检测): each data reply from the meter moves it on a step, from
    /// the reading to the address and base reading, the two valve commands and the verdict.
    /// </summary>
    public class CommissioningTests
    {
        private const string GoodReply = "68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 00 64 23 16";

        /// <summary>
        /// IsStart is ticked last, after the old address, count and step boxes are set, so the
        /// sequence starts from cleared steps and an empty fault label.
        /// </summary>
        private static void Start()
        {
            Meter("101234567890");
            OnUi(() =>
            {
                Get<TextBox>("txt_oldAdress").Text = "101234567890";
                Get<TextBox>("txt_num").Text = "100";
                Get<ComboBox>("spotLen").Text = "2";
                Get<RadioButton>("radioButton5").Checked = true;
                Get<Label>("label26").Text = "";
                foreach (string step in new[] { "checkBox3", "checkBox4", "checkBox5" })
                {
                    Get<CheckBox>(step).Checked = false;
                }
                Get<CheckBox>("IsStart").Checked = true;
            });
        }

        [Fact]
        public void GoodRepliesSetTheAddressOpenThenCloseTheValveAndPass()
        {
            Start();
            const string address = "10 00 00 12 34 56 78 90";

            // The first good reply makes the program send the address-setting frame and tick
            // checkBox3. The next two bring the two valve frames, which differ only in their last
            // body byte: 55, then AA.
            Device.Send(GoodReply);
            Device.Expect(Device.Frame("68 " + address + " 53 1A 0B 74 00 " + address + " 00 01 00 00 00 00 00 00 00 00 00 00 00 00 00"));
            Assert.True(OnUi(() => Get<CheckBox>("checkBox3").Checked));

            Device.Send(GoodReply);
            Device.Expect(Device.Frame("68 " + address + " 04 04 A0 17 00 55"));
            Device.Send(GoodReply);
            Device.Expect(Device.Frame("68 " + address + " 04 04 A0 17 00 AA"));

            // The fourth reply gives the verdict. WaitFor is needed because the label changes on
            // the program's thread after Send returns. Passing clears all three step boxes.
            Device.Send(GoodReply);
            WaitFor(() => OnUi(() => Get<Label>("label25").Text) == "通过");
            Assert.False(OnUi(() => Get<CheckBox>("checkBox3").Checked || Get<CheckBox>("checkBox4").Checked || Get<CheckBox>("checkBox5").Checked));
            Device.Silent();
            OnUi(() => Get<CheckBox>("IsStart").Checked = false);
        }

        [Fact]
        public void ReplyWithAFaultFailsTheMeterAndSaysWhy()
        {
            Start();

            // This reply differs from GoodReply only in one status byte, 00 to 20, and in the sum
            // byte, 23 to 43 (0x23 + 0x20). Its sum still holds, so the fault bit alone decides
            // the outcome.
            Device.Send("68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 20 64 43 16");
            Assert.Equal("检测出现异常，请查看文本框日志状态信息！", Answer());

            Assert.Equal("失败", OnUi(() => Get<Label>("label25").Text));
            Assert.Equal("+采样故障", OnUi(() => Get<Label>("label26").Text));
            Assert.Equal(Color.Red, OnUi(() => Get<CheckBox>("checkBox3").BackColor));
            Device.Silent();
            OnUi(() => Get<CheckBox>("IsStart").Checked = false);
        }
    }
}
