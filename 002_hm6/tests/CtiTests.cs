/*
 * Checks two parts of the CTI library: the settings returned for the first entry of the machine
 * list, and a round trip of one notice through .NET Remoting over IPC. The receiver is published
 * on a registered server channel, and a proxy is fetched by URL. The event argument captured from
 * OnTrance is then compared with what was sent.
 */
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Ipc;
using _570_CTIMODULES;
using Xunit;

namespace hm6.Tests
{
    /// <summary>
    /// CTIライブラリ：装置の設定と IPC の通知（_571_CTI_NOTICE_IPC）
    /// </summary>
    public class CtiTests
    {
        // 既定の機種の設定で、IPC（ipc://NJCCTICHANNEL1/CTIMESSAGE1）に送った着信が受け手に届く
        [Fact]
        public void CtiNoticeReachesReceiver()
        {
            var cti = new _570_CTI();
            var set = cti.CTIMACHINEInitSettingGet(_570_CTI.CTI_MachineList[0]);
            Assert.Equal(new object[] { 1, "9600", "偶数" }, new object[] { set.No, set.BaudRate, set.ParityBit });

            // 受け手（CTIプログラム側）。Mono の IPC は ensureSecurity=false で登録する
            var ch = new IpcChannel(_571_CTI_NOTICE_IPC.IPC_CHANNEL1);
            // The channel is unregistered in finally so that a failed assert does not leave its
            // IPC port name taken for later tests.
            ChannelServices.RegisterChannel(ch, false);
            try
            {
                var receiver = new _571_CTI_NOTICE_IPC();
                RemotingServices.Marshal(receiver, _571_CTI_NOTICE_IPC.IPC_MESSAGE1);
                _571_CTI_NOTICE_IPC.ClassFileInfoEventArg got = null;
                receiver.OnTrance += e => got = e;

                var sender = (_571_CTI_NOTICE_IPC)System.Activator.GetObject(typeof(_571_CTI_NOTICE_IPC), _571_CTI_NOTICE_IPC.IPC_CONNECTION_STRINGS1);
                // The asserts read got right after this call, so they rely on OnTrance being
                // raised before DataTrance returns; otherwise got stays null and the first assert
                // throws.
                sender.DataTrance(_571_CTI_NOTICE_IPC.CMD_CTI, "0312345678");

                Assert.Equal(_571_CTI_NOTICE_IPC.CMD_CTI, got.Command);
                Assert.Equal("0312345678", got.GetStr);
                RemotingServices.Disconnect(receiver);
            }
            finally
            {
                ChannelServices.UnregisterChannel(ch);
            }
        }
    }
}
