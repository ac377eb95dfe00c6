/*
 * Lets .NET code drive a COM control and receive its Error callbacks. IExcelCrtOcx declares the
 * control's methods with dispatch ids, and Xls joins them with the Error event. Each Error
 * subscription goes to _ExcelCrtEvents_EventProvider. The provider finds the container's
 * connection point on first use, advises a fresh _ExcelCrtEvents_SinkHelper for each handler, and
 * keeps the helpers in a list under a lock on itself. When the control raises Error, the COM side
 * calls the sink helper, which forwards the code to the stored delegate. Removing the last handler
 * releases the connection point, so the next subscription starts over with Init.
 */
namespace CREATOROCXLib
{
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// This is the object handed to Advise; the control calls its Error method through the
	/// _ExcelCrtEvents interface it implements.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
	public sealed class _ExcelCrtEvents_SinkHelper : _ExcelCrtEvents
	{
		/// <summary>
		/// add_Error sets this after Advise succeeds, and remove_Error compares it with Equals to
		/// find the helper to disconnect.
		/// </summary>
		public _ExcelCrtEvents_ErrorEventHandler m_ErrorDelegate;
		/// <summary>
		/// This holds the cookie Advise returned; Unadvise needs the same value to break this
		/// helper's connection.
		/// </summary>
		public int m_dwCookie;

		/// <summary>
		/// errorCode is passed by reference, so a handler can change the value seen by the COM
		/// caller. While no delegate is set, the call returns without doing anything.
		/// </summary>
		public void Error(ref int errorCode)
		{
			if (m_ErrorDelegate != null)
			{
				m_ErrorDelegate(ref errorCode);
				return;
			}
		}

		internal _ExcelCrtEvents_SinkHelper()
		{
			this.m_dwCookie = 0;
			this.m_ErrorDelegate = null;
		}
	}

	internal sealed partial class _ExcelCrtEvents_EventProvider : _ExcelCrtEvents_Event, System.IDisposable
	{
		/// <summary>
		/// This is set by the constructor's cast, so a container that lacks
		/// IConnectionPointContainer fails at construction.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Holds one sink helper per add_Error call. It is null until Init runs and becomes null
		/// again after the last helper is removed.
		/// </summary>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// A null value means "not connected". add_Error uses that to decide whether Init must run
		/// first.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		/// <summary>
		/// Init runs only from add_Error, under its lock. If FindConnectionPoint throws,
		/// m_ConnectionPoint stays null and the next add_Error tries again.
		/// </summary>
		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
			// The Guid must name the outgoing event interface that the container exposes, or
			// FindConnectionPoint fails.
			System.Guid tempGuid = typeof(_ExcelCrtEvents).GUID;
			m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
			m_ConnectionPoint = tempConnectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}
		/// <summary>
		/// The lock on this keeps concurrent subscriptions from racing on the lazy Init or on the
		/// list. Each call makes its own helper and connection. Adding the same handler twice
		/// therefore gives two helpers, and the handler runs twice per event.
		/// </summary>
		public void add_Error(_ExcelCrtEvents_ErrorEventHandler handler)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					this.Init();
				}
				_ExcelCrtEvents_SinkHelper tempSinkHelper = new _ExcelCrtEvents_SinkHelper();
				int tempCookie = 0;
				// Advise comes before the list is changed. If Advise throws, nothing is stored,
				// and the finally block still releases the lock.
				m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
				tempSinkHelper.m_dwCookie = tempCookie;
				tempSinkHelper.m_ErrorDelegate = handler;
				// The helper is recorded only after it holds both its cookie and its delegate, so
				// remove_Error can always unadvise it.
				m_aEventSinkHelpers.Add(tempSinkHelper);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		/// <summary>
		/// This searches for the first helper whose delegate equals the handler and removes only
		/// that one. A handler added twice must be removed twice. An unknown handler, or a call
		/// before any add, changes nothing.
		/// </summary>
		public void remove_Error(_ExcelCrtEvents_ErrorEventHandler handler)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					// tempCount is the count before removal. The loop breaks right after RemoveAt,
					// so this count is never used against the shorter list.
					int tempCount = m_aEventSinkHelpers.Count;
					int i = 0;
					if (0 < tempCount)
					{
						do
						{
							_ExcelCrtEvents_SinkHelper tempSinkHelper = (_ExcelCrtEvents_SinkHelper) m_aEventSinkHelpers[i];
							if ((tempSinkHelper.m_ErrorDelegate != null) && tempSinkHelper.m_ErrorDelegate.Equals(handler))
							{
								m_aEventSinkHelpers.RemoveAt(i);
								// The helper is taken out of the list before Unadvise. If Unadvise
								// throws, the list no longer holds it.
								m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
								// tempCount <= 1 means the helper just removed was the only one.
								// Example: two handlers give a count of 2, so removing the first
								// keeps the connection point. Removing the second sees a count of
								// 1, releases the connection point and nulls both fields, so a
								// later add_Error runs Init again.
								if (tempCount <= 1)
								{
									System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
									m_ConnectionPoint = null;
									m_aEventSinkHelpers = null;
								}
								break;
							}
							i++;
						} while (i < tempCount);
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		/// <summary>
		/// The constructor only stores the container. No connection point is looked up until the
		/// first handler is added.
		/// </summary>
		public _ExcelCrtEvents_EventProvider(object container)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) container;
		}
		/// <summary>
		/// Dispose calls Cleanup, then suppresses finalization so this object is not cleaned up a
		/// second time by the finalizer.
		/// </summary>
		public void Dispose()
		{
			this.Cleanup();
			System.GC.SuppressFinalize(this);
		}
	}

	/// <summary>
	/// This is a dual interface imported from COM. In a ComImport interface the declaration order
	/// sets the vtable slots, so reordering or removing members changes which native method each
	/// call reaches. Late-bound callers go by the DispId values instead.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("D9041482-0F3D-11D1-835E-00000E4967E3")]
	public interface IExcelCrtOcx
	{
		/// <summary>
		/// -552 is the standard dispatch id for a control's About box.
		/// </summary>
		[DispId(-552), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void About();
		/// <summary>
		/// Hidden and non-browsable, so type browsers do not list it. Its parameters name each enum
		/// type through ComAliasName.
		/// </summary>
		[DispId(0x60020001), TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FNonBrowsable), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Dumy([In, ComAliasName("CREATOROCXLib.XLVER")] XLVER prm1, [In, ComAliasName("CREATOROCXLib.XLCOLOR")] XLCOLOR prm2, [In, ComAliasName("CREATOROCXLib.XLFONTSTYLE")] XLFONTSTYLE prm3, [In, ComAliasName("CREATOROCXLib.XLFONTULINE")] XLFONTULINE prm4, [In, ComAliasName("CREATOROCXLib.XLLINESTYLE")] XLLINESTYLE prm5, [In, ComAliasName("CREATOROCXLib.XLPATTERN")] XLPATTERN prm6, [In, ComAliasName("CREATOROCXLib.XLBOXTYPE")] XLBOXTYPE prm7, [In, ComAliasName("CREATOROCXLib.XLPOSHORZ")] XLPOSHORZ prm8, [In, ComAliasName("CREATOROCXLib.XLPOSVERT")] XLPOSVERT prm9, [In, ComAliasName("CREATOROCXLib.XLPOSTURN")] XLPOSTURN prm10, [In, ComAliasName("CREATOROCXLib.XLPAPERSIZE")] XLPAPERSIZE prm11, [In, ComAliasName("CREATOROCXLib.XLORIENT")] XLORIENT prm12, [In, ComAliasName("CREATOROCXLib.XLERROR")] XLERROR prm13);
		[DispId(100), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Func2([In, MarshalAs(UnmanagedType.BStr)] string pStr, [Optional, MarshalAs(UnmanagedType.BStr)] string Ans);
		/// <summary>
		/// Optional object parameters marshalled as Struct travel as VARIANTs. A caller that omits
		/// one passes Type.Missing, which COM receives as a "parameter not found" VARIANT.
		/// </summary>
		[DispId(0x65), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Box([Optional, MarshalAs(UnmanagedType.Struct)] object Ls, [Optional, MarshalAs(UnmanagedType.Struct)] object Bt);
		[DispId(0x66), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Move();
		/// <summary>
		/// pID is an optional by-reference VARIANT, so the control can write a value back into the
		/// caller's variable.
		/// </summary>
		[DispId(0xce), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CreateBook([In, MarshalAs(UnmanagedType.BStr)] string pFlnm, [Optional, MarshalAs(UnmanagedType.Struct)] object Ver, [Optional, MarshalAs(UnmanagedType.Struct)] object SheetMax, [Optional, MarshalAs(UnmanagedType.Struct)] ref object pID);
		[DispId(0xcf), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ReadBook([In, MarshalAs(UnmanagedType.BStr)] string pFlnm, [Optional, MarshalAs(UnmanagedType.Struct)] ref object pID);
		[DispId(200), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void OpenBook([In, MarshalAs(UnmanagedType.BStr)] string pFlnm, [Optional, MarshalAs(UnmanagedType.Struct)] object pOverlay, [Optional, MarshalAs(UnmanagedType.Struct)] ref object pID);
		[DispId(0xc9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CloseBook([Optional, MarshalAs(UnmanagedType.Struct)] object Flg);
		[DispId(0xca), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SelectBook([In] int book);
		[DispId(0xcb), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void PageMode([Optional, MarshalAs(UnmanagedType.Struct)] object PageSize, [Optional, MarshalAs(UnmanagedType.Struct)] object Scale, [Optional, MarshalAs(UnmanagedType.Struct)] object Orientation, [Optional, MarshalAs(UnmanagedType.Struct)] object HdrMergin, [Optional, MarshalAs(UnmanagedType.Struct)] object FtrMergin);
		[DispId(0xd0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void SetMargin([Optional, MarshalAs(UnmanagedType.Struct)] object Left, [Optional, MarshalAs(UnmanagedType.Struct)] object Right, [Optional, MarshalAs(UnmanagedType.Struct)] object Top, [Optional, MarshalAs(UnmanagedType.Struct)] object Bottom);
		[DispId(0xcc), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void AddSheet([In] int SheetCnt);
		[DispId(0xcd), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void DelSheet([In] int SheetNo, [In] int SheetCnt);
		/// <summary>
		/// SpecialName marks this as the getter of an indexed property. pCell selects the cell, and
		/// the optional offsets go with it as VARIANTs.
		/// </summary>
		[DispId(0x458), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		CREATOROCXLib.Xls get_Cell2([In, MarshalAs(UnmanagedType.BStr)] string pCell, [Optional, MarshalAs(UnmanagedType.Struct)] object xOff, [Optional, MarshalAs(UnmanagedType.Struct)] object yOff);
		/// <summary>
		/// This returns the same kind of range as get_Pos2, but as a late-bound IDispatch object
		/// instead of the typed Xls interface.
		/// </summary>
		[DispId(0x457), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object get_Pos([In] int Sx, [Optional, MarshalAs(UnmanagedType.Struct)] object Sy, [Optional, MarshalAs(UnmanagedType.Struct)] object Ex, [Optional, MarshalAs(UnmanagedType.Struct)] object Ey);
		[DispId(0x459), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		CREATOROCXLib.Xls get_Pos2([In] int Sx, [Optional, MarshalAs(UnmanagedType.Struct)] object Sy, [Optional, MarshalAs(UnmanagedType.Struct)] object Ex, [Optional, MarshalAs(UnmanagedType.Struct)] object Ey);
		[DispId(210), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Header([Optional, MarshalAs(UnmanagedType.BStr)] string Left, [Optional, MarshalAs(UnmanagedType.BStr)] string Center, [Optional, MarshalAs(UnmanagedType.BStr)] string Right);
		[DispId(0xd3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Footer([Optional, MarshalAs(UnmanagedType.BStr)] string Left, [Optional, MarshalAs(UnmanagedType.BStr)] string Center, [Optional, MarshalAs(UnmanagedType.BStr)] string Right);
		[DispId(0x4ee), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		string get_SheetName2([In] int lSheetNo);
		[DispId(0x4ef), SpecialName, MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		int get_SheetNo2([In, MarshalAs(UnmanagedType.BStr)] string strSheetName);
		[DispId(0xd4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void CopySheet([In] int lSource, [In] int lInsertPos, [Optional, MarshalAs(UnmanagedType.BStr)] string strSheetName);
		/// <summary>
		/// Both corners come back through the out parameters. pt has a default, so callers can
		/// leave it out.
		/// </summary>
		[DispId(0xd5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void MaxData(out int Ex, out int Ey, [ComAliasName("CREATOROCXLib.XLPOINT")] XLPOINT pt = XLPOINT.xlEndPoint);
		[DispId(0xd6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void MaxArea(out int Ex, out int Ey, [ComAliasName("CREATOROCXLib.XLPOINT")] XLPOINT pt = XLPOINT.xlMaxPoint);
		[DispId(0xd7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RowDelete([In] int Sy, int lCount = 1);
		[DispId(0xd8), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RowClear([In] int Sy, int lCount = 1);
		[DispId(0xd9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RowInsert([In] int Sy, int lCount = 1);
		/// <summary>
		/// The defaults on dy and lCount are applied by the C# compiler at the call site. Changing
		/// them here does not change code already compiled against the old values.
		/// </summary>
		[DispId(0xda), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RowCopy([In] int Sy, int dy = -1);
		[DispId(0xdb), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void RowPaste(int dy = 1);
		[DispId(220), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ColumnDelete([In] int Sx, int lCount = 1);
		[DispId(0xdd), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ColumnClear([In] int Sx, int lCount = 1);
		[DispId(0xde), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ColumnInsert([In] int Sx, int lCount = 1);
		[DispId(0xdf), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ColumnCopy([In] int Sx, int dx = -1);
		[DispId(0xe0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void ColumnPaste([In] int dx);
		[DispId(0xe1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Clear();
		[DispId(0xe2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Copy([MarshalAs(UnmanagedType.BStr)] string pCell = "");
		[DispId(0xe3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Paste();
		/// <summary>
		/// Double2, Long2, Str2 and Value2 are hidden and non-browsable. Each takes a value
		/// together with an int xfno.
		/// </summary>
		[DispId(0x3ed), TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FNonBrowsable), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Double2([In] double newVal, [In] int xfno);
		[TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FNonBrowsable), DispId(0x3ee), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Long2([In] int newVal, [In] int xfno);
		[DispId(0x3ef), TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FNonBrowsable), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Str2([In, MarshalAs(UnmanagedType.BStr)] string newVal, [In] int xfno);
		[TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FNonBrowsable), DispId(0x3f0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void Value2([In, MarshalAs(UnmanagedType.Struct)] object newVal, [In] int xfno);
		[DispId(0x67), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		void FuncV([In, MarshalAs(UnmanagedType.BStr)] string pStr, [Optional, MarshalAs(UnmanagedType.Struct)] object Ans);
	}

	/// <summary>
	/// The control's coclass interface: the methods of IExcelCrtOcx with the Error event of
	/// _ExcelCrtEvents_Event; "new Xls()" creates XlsClass.
	/// </summary>
	[ComImport, Guid("D9041482-0F3D-11D1-835E-00000E4967E3"), CoClass(typeof(XlsClass))]
	public interface Xls : IExcelCrtOcx, _ExcelCrtEvents_Event
	{
	}

	/// <summary>
	/// The Error event sourced from _ExcelCrtEvents; _ExcelCrtEvents_EventProvider connects each
	/// handler to the control's connection point.
	/// </summary>
	[ComEventInterface(typeof(_ExcelCrtEvents), typeof(_ExcelCrtEvents_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
	public interface _ExcelCrtEvents_Event
	{
		/// <summary>
		/// Through ComEventInterface, += on this event runs _ExcelCrtEvents_EventProvider.add_Error
		/// and -= runs remove_Error. Each subscription therefore opens a separate connection to the
		/// control.
		/// </summary>
		event _ExcelCrtEvents_ErrorEventHandler Error;
	}
}
