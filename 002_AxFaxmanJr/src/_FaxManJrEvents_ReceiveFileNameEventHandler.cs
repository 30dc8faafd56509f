using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_ReceiveFileNameEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_ReceiveFileNameEventHandler(
			System.Object sender,
			_FaxManJrEvents_ReceiveFileNameEvent e);
} //end AxFaxmanJr namespace
