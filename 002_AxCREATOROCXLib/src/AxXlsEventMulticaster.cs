/*
 * Passes the COM Error callback to AxXls handlers inside an event object, then returns to the
 * caller whatever err value the handlers left.
 */
namespace AxCREATOROCXLib
{
    using System.Runtime.InteropServices;
    
    [ClassInterface(ClassInterfaceType.None)]
    public class AxXlsEventMulticaster : CREATOROCXLib._ExcelCrtEvents
    {
        
        private AxXls parent;
        
        public AxXlsEventMulticaster(AxXls parent)
        {
            this.parent = parent;
        }
        
        public virtual void Error(ref int err)
        {
            _ExcelCrtEvents_ErrorEvent e = new _ExcelCrtEvents_ErrorEvent(err);

            parent.RaiseOnError(parent, e);
            // Writes back any change the handlers made through the ref parameter.
            err = e.err;
        }
    }
}
