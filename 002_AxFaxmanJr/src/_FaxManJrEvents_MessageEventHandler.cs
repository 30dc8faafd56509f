using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_MessageEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_MessageEventHandler(
			System.Object sender,
			_FaxManJrEvents_MessageEvent e);
} //end AxFaxmanJr namespace
