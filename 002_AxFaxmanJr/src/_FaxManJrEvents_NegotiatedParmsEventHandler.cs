using System;
namespace AxFaxmanJr
{
	/// <summary>
	/// Delegate _FaxManJrEvents_NegotiatedParmsEventHandler
	///</summary>
	public delegate void 
		_FaxManJrEvents_NegotiatedParmsEventHandler(
			System.Object sender,
			_FaxManJrEvents_NegotiatedParmsEvent e);
} //end AxFaxmanJr namespace
