/*
 * Hosts a COM fax-device finder control on Windows Forms through AxHost. AttachInterfaces casts
 * the created control to the finder interface and stores it in ocx. The indexer, DeviceCount and
 * AutoDetect forward to that stored object, and each throws InvalidActiveXStateException while ocx
 * is still null.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.ComponentModel;
namespace AxFaxmanJr
{
	[DefaultProperty("Item")]
	[DesignTimeVisible(true)]
	[AxHost.ClsidAttribute("{a5929ec5-74cf-11d2-ba5e-00002149093d}")]
	public partial class AxFaxFinder : AxHost
	{
		#region Variables
		private FaxmanJr.IFaxFinder ocx;
		#endregion //end Variables

    #region Constructors
    /// <summary>
    /// The class id passed to the base matches the ClsidAttribute, so AxHost creates that same COM
    /// class.
    /// </summary>
    public 
      AxFaxFinder() : base("a5929ec5-74cf-11d2-ba5e-00002149093d")
		{
		}

    protected
      override void
        AttachInterfaces()
		{
			try 
			{
				// Any failure here is swallowed and leaves ocx null, so the error only surfaces
				// later as InvalidActiveXStateException from the first member used.
				ocx = (FaxmanJr.IFaxFinder) GetOcx();
      }
			catch (Exception){}
    } //end AttachInterfaces override

    #endregion //end Constructors

    #region Properties

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		[DispId(0)]
    public virtual FaxmanJr.DeviceDesc this[short nIndex] 
		{
			get
			{
        if (ocx == null)
        {
          throw new InvalidActiveXStateException("Item", ActiveXInvokeKind.PropertyGet);
        }
        // nIndex goes to the control unchecked, so its valid range is not enforced here.
        return ocx[nIndex];
      } //end get
		} //end property this

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1)]
    public virtual short DeviceCount 
		{
			get
			{
        if (ocx == null)
        {
          throw new InvalidActiveXStateException("DeviceCount", ActiveXInvokeKind.PropertyGet);
        }
        return ocx.DeviceCount;
      } //end get
		} //end property DeviceCount

    #endregion //end Properties

    #region Methods

    public virtual void AutoDetect()
    {
			if (ocx == null)
			{
				throw new InvalidActiveXStateException("AutoDetect", ActiveXInvokeKind.MethodInvoke);
			}
			ocx.AutoDetect();
    } //end AutoDetect method

    #endregion //end Methods

	} //end AxFaxFinder class

} //end AxFaxmanJr namespace
