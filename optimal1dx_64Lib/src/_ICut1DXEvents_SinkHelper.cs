/*
 * Serves as the COM sink that the event provider registers with Advise. Each _ICut1DXEvents
 * callback invokes its matching delegate only when that delegate is set, so a helper made for one
 * event ignores the other three.
 */
namespace optimal1dx_64Lib
{
	using System.Runtime.InteropServices;

	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	public sealed class _ICut1DXEvents_SinkHelper
		: _ICut1DXEvents
	{
		/// <summary>
		/// Holds the cookie that Advise returned, so the provider can pass it to Unadvise.
		/// </summary>
		public int m_dwCookie;
		public _ICut1DXEvents_OnAfterLengthSearchedEventHandler m_OnAfterLengthSearchedDelegate;
		public _ICut1DXEvents_OnNewStrategyEventHandler m_OnNewStrategyDelegate;
		public _ICut1DXEvents_OnFinishEventHandler m_OnFinishDelegate;
		public _ICut1DXEvents_OnNewBarEventHandler m_OnNewBarDelegate;

		public void OnAfterLengthSearched()
		{
			if (m_OnAfterLengthSearchedDelegate != null)
			{
				m_OnAfterLengthSearchedDelegate();
				return;
			}
		}

		public void OnNewStrategy()
		{
			if (m_OnNewStrategyDelegate != null)
			{
				m_OnNewStrategyDelegate();
				return;
			}
		}

		public void OnFinish()
		{
			if (m_OnFinishDelegate != null)
			{
				m_OnFinishDelegate();
				return;
			}
		}

		public void OnNewBar()
		{
			if (m_OnNewBarDelegate != null)
			{
				m_OnNewBarDelegate();
				return;
			}
		}

		internal _ICut1DXEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnAfterLengthSearchedDelegate = null;
			m_OnNewStrategyDelegate = null;
			m_OnFinishDelegate = null;
			m_OnNewBarDelegate = null;
		}
	} // _ICut1DXEvents_SinkHelper
}
