/*
 * Signature for Error handlers, which receive the sender and the mutable error object.
 */
namespace AxCREATOROCXLib
{
    public delegate void _ExcelCrtEvents_ErrorEventHandler(object sender, _ExcelCrtEvents_ErrorEvent e);
}
