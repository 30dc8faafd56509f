using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_PagesEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_PagesEventHandler(
			System.Object sender,
			_FaxManJrEvents_PagesEvent e);
} //end AxFaxmanJr namespace
