namespace AxPREVIEWLib
{
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// ClassInterfaceType.None exposes only the DPreviewEvents interface to COM, which the connection
  /// point requires.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  public class AxPreviewEventMulticaster : PREVIEWLib.DPreviewEvents
  {
    private AxPreview parent;

    public AxPreviewEventMulticaster(AxPreview parent)
    {
      this.parent = parent;
    }

    /// <summary>
    /// Called by the control through the connection point. The wrapper, not this sink, is passed as
    /// sender so that handlers see the control they subscribed to.
    /// </summary>
    public virtual void OnClose()
    {
      System.EventArgs e = new System.EventArgs();

      parent.RaiseOnOnClose(parent, e);
    }

    public virtual void OnPreviewReady()
    {
      System.EventArgs e = new System.EventArgs();

      parent.RaiseOnOnPreviewReady(parent, e);
    }

    public virtual void OnError()
    {
      System.EventArgs e = new System.EventArgs();

      parent.RaiseOnOnError(parent, e);
    }

    public virtual void OnBestFitPress()
    {
      System.EventArgs e = new System.EventArgs();

      parent.RaiseOnOnBestFitPress(parent, e);
    }

    public virtual void OnActualSizePress()
    {
      System.EventArgs e = new System.EventArgs();

      parent.RaiseOnOnActualSizePress(parent, e);
    }
  }
}
