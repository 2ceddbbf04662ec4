/*
 * Receives the COM control's event calls and passes each one to the matching AxPreview Raise
 * method. The method takes the AxPreview as the sender and a new, empty EventArgs, because the COM
 * events carry no arguments.
 */
namespace AxPREVIEWLib
{
  using System;
  using System.Runtime.InteropServices;

  /// <summary>
  /// None means COM sees only the DPreviewEvents interface that this class implements.
  /// </summary>
  [ClassInterface(ClassInterfaceType.None)]
  public class AxPreviewEventMulticaster : PREVIEWLib.DPreviewEvents
  {
    private AxPreview parent;

    public AxPreviewEventMulticaster(AxPreview parent)
    {
      this.parent = parent;
    }

    public virtual void OnClose()
    {
      parent.RaiseOnOnClose(parent, new EventArgs());
    }

    public virtual void OnPreviewReady()
    {
      parent.RaiseOnOnPreviewReady(parent, new EventArgs());
    }

    public virtual void OnError()
    {
      parent.RaiseOnOnError(parent, new EventArgs());
    }

    public virtual void OnBestFitPress()
    {
      parent.RaiseOnOnBestFitPress(parent, new EventArgs());
    }

    public virtual void OnActualSizePress()
    {
      parent.RaiseOnOnActualSizePress(parent, new EventArgs());
    }
  }
}
