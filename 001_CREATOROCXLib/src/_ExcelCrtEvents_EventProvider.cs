namespace CREATOROCXLib
{
	internal sealed partial class _ExcelCrtEvents_EventProvider
	{
		event _ExcelCrtEvents_ErrorEventHandler _ExcelCrtEvents_Event.Error
		{
			add { this.add_Error(value); }
			remove { this.remove_Error(value); }
		}

		/// <summary>
		/// Unadvises every sink still in the list and releases the connection point, so the
		/// control holds no sink of this provider after Dispose.
		/// </summary>
		private void Cleanup()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint != null)
				{
					foreach (_ExcelCrtEvents_SinkHelper tempSinkHelper in m_aEventSinkHelpers)
					{
						m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
					}
					if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
					{
						System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
					}
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}
}
