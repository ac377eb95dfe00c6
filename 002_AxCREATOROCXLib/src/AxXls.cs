/*
 * Hosts the control in Windows Forms and forwards its Error event: CreateSink connects an
 * AxXlsEventMulticaster to the interface that AttachInterfaces obtained, and Error events from the
 * control reach OnError handlers through that multicaster.
 */
namespace AxCREATOROCXLib
{
    /// <summary>
    /// Windows Forms host of the control (CREATOROCXLib.XlsClass); the control's Error event
    /// reaches handlers of OnError through an AxXlsEventMulticaster.
    /// </summary>
    [System.Windows.Forms.AxHost.Clsid("{d9041483-0f3d-11d1-835e-00000e4967e3}")]
    public class AxXls : System.Windows.Forms.AxHost
    {

        private CREATOROCXLib.Xls ocx;

        private AxXlsEventMulticaster eventMulticaster;

        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

        public AxXls() :
                base("d9041483-0f3d-11d1-835e-00000e4967e3")
        {
        }

        public event _ExcelCrtEvents_ErrorEventHandler OnError;

        protected override void CreateSink()
        {
            this.eventMulticaster = new AxXlsEventMulticaster(this);
            // Uses ocx, so AttachInterfaces must have set it; the cookie is kept so DetachSink can
            // disconnect the same sink.
            this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(CREATOROCXLib._ExcelCrtEvents));
        }

        protected override void DetachSink()
        {
            this.cookie.Disconnect();
        }

        protected override void AttachInterfaces()
        {
            this.ocx = ((CREATOROCXLib.Xls)(this.GetOcx()));
        }

        internal void RaiseOnError(object sender, _ExcelCrtEvents_ErrorEvent e)
        {
            // With no handler the event is dropped and the error code is left unchanged.
            if ((this.OnError != null))
            {
                this.OnError(sender, e);
            }
        }
    }
}
