using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_CompletionStatusEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_CompletionStatusEventHandler(
			System.Object sender,
			_FaxManJrEvents_CompletionStatusEvent e);
} //end AxFaxmanJr namespace
