using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_StatusEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_StatusEventHandler(
			System.Object sender,
			_FaxManJrEvents_StatusEvent e);
} //end AxFaxmanJr namespace
