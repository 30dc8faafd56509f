using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_RingEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_RingEventHandler(
			System.Object sender,
			_FaxManJrEvents_RingEvent e);
} //end AxFaxmanJr namespace
