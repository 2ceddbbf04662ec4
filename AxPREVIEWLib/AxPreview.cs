/*
 * Wraps a COM preview control in a Windows Forms AxHost so .NET code can call it and get its
 * events. AxHost creates the COM object from the class id, then calls AttachInterfaces, which
 * stores the control's interface in ocx. Then it calls CreateSink, which subscribes an
 * AxPreviewEventMulticaster to the control's event interface. Each property and method forwards to
 * ocx and throws InvalidActiveXStateException while ocx is null. Incoming COM events come back
 * through the internal Raise methods, which fire the public .NET events.
 */
namespace AxPREVIEWLib
{
  using System;
  using System.Runtime.InteropServices;
  using System.ComponentModel;
  using System.Windows.Forms;

  [DefaultEvent("OnClose"), DesignTimeVisible(true), AxHost.ClsidAttribute("{50f16b26-467e-11d1-8271-00c04fc3183b}")]
  public class AxPreview : AxHost
  {
    /// <summary>
    /// Stays null until AttachInterfaces succeeds; every forwarding member checks it before use.
    /// </summary>
    private PREVIEWLib.IPreview2 ocx = null;
    private AxPreviewEventMulticaster eventMulticaster = null;
    /// <summary>
    /// Holds the event connection made in CreateSink so that DetachSink can disconnect it later.
    /// </summary>
    private AxHost.ConnectionPointCookie cookie;

    /// <summary>
    /// AxHost uses this class id string to create the COM object when the control's handle is
    /// created.
    /// </summary>
    public AxPreview() : base("50f16b26-467e-11d1-8271-00c04fc3183b")
    {
    }

    /// <summary>
    /// DispId matches the COM dispatch id; the value lives in the COM control, so Hidden keeps the
    /// designer from writing it into generated code.
    /// </summary>
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2)]
    public virtual int printable
    {
      get
      {
        if (ocx == null)
        {
          throw new AxHost.InvalidActiveXStateException("printable", AxHost.ActiveXInvokeKind.PropertyGet);
        }

        return ocx.printable;
      }
      set
      {
        if (ocx == null)
        {
          throw new AxHost.InvalidActiveXStateException("printable", AxHost.ActiveXInvokeKind.PropertySet);
        }

        ocx.printable = value;
      }
    }

    /// <summary>
    /// Read-only: the wrapper exposes no setter for the width or the height.
    /// </summary>
    [DispId(3), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public virtual int cxImage
    {
      get
      {
        if (ocx == null)
        {
          throw new AxHost.InvalidActiveXStateException("cxImage", AxHost.ActiveXInvokeKind.PropertyGet);
        }

        return ocx.cxImage;
      }
    }

    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4)]
    public virtual int cyImage
    {
      get
      {
        if (ocx == null)
        {
          throw new AxHost.InvalidActiveXStateException("cyImage", AxHost.ActiveXInvokeKind.PropertyGet);
        }

        return ocx.cyImage;
      }
    }

    /// <summary>
    /// The handlers are kept here, not on the control, so subscribing works even before the sink is
    /// connected.
    /// </summary>
    public event EventHandler OnClose;

    public event EventHandler OnPreviewReady;

    public event EventHandler OnError;

    public event EventHandler OnBestFitPress;

    public event EventHandler OnActualSizePress;

    public virtual void ShowFile(string bstrFileName, int iSelectCount)
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("ShowFile", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.ShowFile(bstrFileName, iSelectCount);
    }

    public virtual void Show(object var)
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("Show", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.Show(var);
    }

    public virtual void Zoom(int iSelectCount)
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.Zoom(iSelectCount);
    }

    public virtual void BestFit()
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("BestFit", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.BestFit();
    }

    public virtual void ActualSize()
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("ActualSize", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.ActualSize();
    }

    public virtual void SlideShow()
    {
      if (ocx == null)
      {
        throw new AxHost.InvalidActiveXStateException("SlideShow", AxHost.ActiveXInvokeKind.MethodInvoke);
      }

      ocx.SlideShow();
    }

    /// <summary>
    /// Runs after AttachInterfaces, so ocx is already set when the connection is made.
    /// </summary>
    protected override void CreateSink()
    {
      try
      {
        eventMulticaster = new AxPreviewEventMulticaster(this);
        // If ocx is null or the control has no such connection point, this throws and the catch
        // below absorbs it; cookie then stays null and no events reach the handlers.
        cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(PREVIEWLib.DPreviewEvents));
      }
      catch (Exception)
      {
      }
    }

    /// <summary>
    /// If CreateSink never set cookie, Disconnect throws NullReferenceException, which the catch
    /// absorbs.
    /// </summary>
    protected override void DetachSink()
    {
      try
      {
        cookie.Disconnect();
      }
      catch (Exception)
      {
      }
    }

    protected override void AttachInterfaces()
    {
      try
      {
        // If GetOcx returns an object without this interface, the cast throws and ocx stays null.
        ocx = (PREVIEWLib.IPreview2) GetOcx();
      }
      catch (Exception)
      {
      }
    }

    /// <summary>
    /// Called only by the multicaster; the null check skips the call when nothing is subscribed,
    /// and the sender passed in is this control.
    /// </summary>
    internal void RaiseOnOnClose(object sender, EventArgs e)
    {
      if (OnClose != null)
      {
        OnClose(sender, e);
      }
    }

    internal void RaiseOnOnPreviewReady(object sender, EventArgs e)
    {
      if (OnPreviewReady != null)
      {
        OnPreviewReady(sender, e);
      }
    }

    internal void RaiseOnOnError(object sender, EventArgs e)
    {
      if (OnError != null)
      {
        OnError(sender, e);
      }
    }

    internal void RaiseOnOnBestFitPress(object sender, EventArgs e)
    {
      if (OnBestFitPress != null)
      {
        OnBestFitPress(sender, e);
      }
    }

    internal void RaiseOnOnActualSizePress(object sender, EventArgs e)
    {
      if (OnActualSizePress != null)
      {
        OnActualSizePress(sender, e);
      }
    }
  }
}
