using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_EndTimeEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_EndTimeEventHandler(
			System.Object sender,
			_FaxManJrEvents_EndTimeEvent e);
} //end AxFaxmanJr namespace
