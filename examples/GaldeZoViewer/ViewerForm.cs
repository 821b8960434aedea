// Example: a form that puts the GaldeZo viewer (AxTDViewer) on itself, opens a PDF and follows
// the viewer's events, as a program that uses the control would. It needs the ActiveX control
// registered on Windows; see the README.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using AxGaldeZo;

namespace GaldeZoViewer
{
    public class ViewerForm : Form
    {
        private readonly AxTDViewer viewer = new AxTDViewer();
        private readonly Label stato = new Label();

        public ViewerForm(string file)
        {
            Text = "GaldeZo - " + file;
            Width = 800;
            Height = 600;
            ((ISupportInitialize)viewer).BeginInit();
            viewer.Dock = DockStyle.Fill;
            stato.Dock = DockStyle.Bottom;
            Controls.Add(viewer);
            Controls.Add(stato);
            ((ISupportInitialize)viewer).EndInit();

            viewer.PDFPageChange += OnPageChange;
            viewer.MouseMoveEvent += (s, e) => stato.Text = string.Format("x {0}  y {1}", e.x, e.y);
            Load += (s, e) =>
            {
                if (!viewer.LoadPDF(file))
                {
                    MessageBox.Show("Impossibile aprire " + file);
                }
            };
        }

        private void OnPageChange(object sender, __TDViewer_PDFPageChangeEvent e)
        {
            stato.Text = string.Format("Pagina {0} di {1}", e.iCurPage, viewer.TotPagine);
        }

        [STAThread]
        public static void Main(string[] args)
        {
            if (args.Length != 1)
            {
                Console.Error.WriteLine("uso: GaldeZoViewer <file.pdf>");
                Environment.Exit(2);
            }
            Application.EnableVisualStyles();
            Application.Run(new ViewerForm(args[0]));
        }
    }
}
