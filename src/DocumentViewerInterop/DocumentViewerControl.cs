namespace DocumentViewerInterop
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;

    /// <summary>
    /// Hosts the document viewer whose ProgId is ViewerProgId, placed inside this control, and
    /// passes each call on to it. A plain Control, because AxHost does not run under Mono.
    /// </summary>
    public class DocumentViewerControl : Control, ISupportInitialize
    {
        public const string ViewerProgId = "Jvrvw82Lib.Jvrvw82Ctrl";

        private Jvrvw82Lib.IJvrvw82Ctrl ocx;
        private AxJvrvw82CtrlEventMulticaster eventMulticaster;

        public event EventHandler Change;

        public AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            CreateViewer();
        }

        // The viewer is created once, by CreateObject on its ProgId, and its Change event is
        // connected to the multicaster, which raises this control's Change.
        private Jvrvw82Lib.IJvrvw82Ctrl CreateViewer()
        {
            if (ocx == null)
            {
                ocx = (Jvrvw82Lib.IJvrvw82Ctrl)Microsoft.VisualBasic.Interaction.CreateObject(ViewerProgId, "");
                Control view = (Control)ocx;
                view.Dock = DockStyle.Fill;
                Controls.Add(view);
                eventMulticaster = new AxJvrvw82CtrlEventMulticaster(this);
                ((Jvrvw82Lib.IJvrvw82CtrlEvents_Event)ocx).Change += eventMulticaster.Change;
            }
            return ocx;
        }

        public string FileName
        {
            get { return CreateViewer().FileName; }
            set { CreateViewer().FileName = value; }
        }

        public int Page
        {
            get { return CreateViewer().Page; }
            set { CreateViewer().Page = value; }
        }

        public int ToolBar
        {
            get { return CreateViewer().ToolBar; }
            set { CreateViewer().ToolBar = value; }
        }

        public int MinPage
        {
            get { return CreateViewer().MinPage; }
            set { CreateViewer().MinPage = value; }
        }

        public int MaxPage
        {
            get { return CreateViewer().MaxPage; }
            set { CreateViewer().MaxPage = value; }
        }

        public int PageCount
        {
            get { return CreateViewer().PageCount; }
        }

        public int Copies
        {
            get { return CreateViewer().Copies; }
            set { CreateViewer().Copies = value; }
        }

        public new void Show()
        {
            CreateViewer().Show();
        }

        public void PrintDialog()
        {
            CreateViewer().PrintDialog();
        }

        internal void RaiseOnChange(object sender, EventArgs e)
        {
            if (Change != null)
                Change(sender, e);
        }
    }
}
