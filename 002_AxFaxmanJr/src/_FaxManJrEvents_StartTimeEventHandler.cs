using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_StartTimeEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_StartTimeEventHandler(
			System.Object sender,
			_FaxManJrEvents_StartTimeEvent e);
} //end AxFaxmanJr namespace
