/*
 * Drives AxXlsEventMulticaster.Error directly to check that an OnError handler receives the host
 * as sender, that its change to e.err returns to the caller's variable, and that without a handler
 * the code comes back as passed.
 */
using Xunit;

namespace AxCREATOROCXLib.Tests
{
    public class AxXlsTests
    {
        [Fact]
        public void OnErrorGetsTheHostAndItsValueGoesBackToTheControl()
        {
            using (System.Windows.Forms.Form form = new System.Windows.Forms.Form())
            {
                AxXls host = new AxXls();
                form.Controls.Add(host);
                AxXlsEventMulticaster multicaster = new AxXlsEventMulticaster(host);
                object sender = null;
                int seen = 0;
                // Setting e.err to 0 is what the caller sees after Error returns.
                host.OnError += (s, e) => { sender = s; seen = e.err; e.err = 0; };

                int err = (int) CREATOROCXLib.XLERROR.errSheetNo;
                multicaster.Error(ref err);

                Assert.Same(host, sender);
                Assert.Equal(4, seen);
                Assert.Equal(0, err);
            }
        }

        [Fact]
        public void WithNoHandlerTheCodeGoesBackUnchanged()
        {
            using (AxXls host = new AxXls())
            {
                int err = (int) CREATOROCXLib.XLERROR.errWrite;
                new AxXlsEventMulticaster(host).Error(ref err);
                Assert.Equal(5, err);
            }
        }
    }
}
