/*
 * Implements the viewer control's COM event interface and forwards each Change callback to the
 * owning DocumentViewerControl, which raises its own change event.
 */
namespace DocumentViewerInterop
{
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    [ClassInterface(ClassInterfaceType.None)]
    public class AxJvrvw82CtrlEventMulticaster : Jvrvw82Lib.IJvrvw82CtrlEvents
    {
        private DocumentViewerControl parent;
        
        public AxJvrvw82CtrlEventMulticaster(DocumentViewerControl parent)
        {
            this.parent = parent;
        }
        
        public virtual void Change()
        {
            // The parent is passed as sender, so handlers see the wrapper control rather than this
            // forwarder.
            this.parent.RaiseOnChange(this.parent, new System.EventArgs());
        }
    }
}
