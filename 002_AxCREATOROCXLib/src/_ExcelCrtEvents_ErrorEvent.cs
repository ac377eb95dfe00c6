/*
 * Holds an error code that Error handlers read and may overwrite.
 */
namespace AxCREATOROCXLib
{


    public class _ExcelCrtEvents_ErrorEvent
    {

        public int err;

        public _ExcelCrtEvents_ErrorEvent(int err)
        {
            this.err = err;
        }
    }
}
