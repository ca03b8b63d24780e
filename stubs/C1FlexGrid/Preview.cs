// Stand-in for the commercial ComponentOne print preview, which can't be had here: a preview
// control that shows the pages of the PrintDocument it is given, and a document object that
// only carries its page layout settings.
using System.Drawing.Printing;
using System.Windows.Forms;

namespace C1.Win.C1Preview
{
    public class C1PrintPreviewControl : UserControl
    {
        private readonly PrintPreviewControl _pages = new PrintPreviewControl { Dock = DockStyle.Fill, AutoZoom = true };

        public C1PrintPreviewControl()
        {
            PreviewPane = new PreviewPane(this);
            Controls.Add(_pages);
        }

        /// <summary>The PrintDocument whose pages are shown.</summary>
        public object Document
        {
            get { return _pages.Document; }
            set { _pages.Document = value as PrintDocument; _pages.InvalidatePreview(); }
        }

        public PreviewPane PreviewPane { get; private set; }
    }

    public class PreviewPane
    {
        private readonly C1PrintPreviewControl _owner;
        internal PreviewPane(C1PrintPreviewControl owner) { _owner = owner; }

        public void Print()
        {
            var document = _owner.Document as PrintDocument;
            if (document != null) document.Print();
        }
    }
}

namespace C1.C1Preview
{
    public class C1PrintDocument : System.ComponentModel.Component
    {
        public C1PrintDocument() { PageLayout = new PageLayout(); }
        public PageLayout PageLayout { get; private set; }
    }

    public class PageLayout
    {
        public PageLayout() { PageSettings = new PageSettings(); }
        public PageSettings PageSettings { get; private set; }
    }

    public class PageSettings
    {
        public object LeftMargin { get; set; }
        public object RightMargin { get; set; }
    }
}
