/*
 * Builds an A4 PDF of one declaration by laying text over images of the form pages. GetPDF first
 * loads every LayoutStampa row into ReportFields, then loads the Frontespizio with its quadri. For
 * each form page it adds a background image and calls PrintFields, which draws the values of the
 * layout rows that match that page number and slot. GetPdfTempFile wraps GetPDF and saves the
 * bytes to a new file in the temp folder. ReportFields is shared state, so PrintFields works only
 * after GetPDF has refreshed it.
 */
using System;
using System.Data;
using System.Linq;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System.IO;
using EncModel.Model;

namespace EncModel.Services
{
    public class PrintManager
    {

        /// <summary>
        /// Holds layout rows with page number, slot, position, font size, spacing, padding width
        /// and property name; it is reloaded at the start of every GetPDF call.
        /// </summary>
        private System.Data.DataTable ReportFields { get; set; }


        public string GetPdfTempFile(int IDFrontespizio)
        {
            // A new GUID on every call gives each PDF its own file name; the path is returned so
            // the caller can open the file.
            string p = System.IO.Path.GetTempPath() + Guid.NewGuid().ToString() + ".pdf";
    
 
                using (System.IO.FileStream fs = System.IO.File.OpenWrite(p))
                {
                    byte[] data = GetPDF(IDFrontespizio);
                    fs.Write(data, 0, data.Length);
                   
                }
        

            return p;

        }

        public byte[] GetPDF(int IDFrontespizio)
        {

            ReportFields = GetFields();


            Frontespizio f = new Frontespizio(Common.Declarations.DB);
            // Fetches the row whose key matches the template. The quadri lists are read right
            // after this call, so it has to fill them.
            f.GetFromDatabase(new Frontespizio { IDFrontespizio = IDFrontespizio}, true);

            PdfContentByte pdfContent;
            MemoryStream pdfStream = new MemoryStream();
            // Zero margins let the page images and the text coordinates use the whole A4 sheet.
            Document doc = new Document(PageSize.A4, 0f, 0f, 0f, 0f);

            PdfWriter writer = PdfWriter.GetInstance(doc, pdfStream);
            doc.Open();

            pdfContent = writer.DirectContent;

            // Page 1 shows the frontespizio itself, in slot 0.
            AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(), @"Print\Layout\1.jpg"));
            PrintFields(1, f, 0, pdfContent);

            for (int i = 0; i < f.QuadriA.Count; i++)
            {
                // Three QuadroA entries share one page, each in its own slot. For example, five
                // entries start pages at i = 0 and i = 3 and use slots 0, 1, 2, 0, 1.
                int row = i % 3;
                if (row == 0)
                {
                    AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(),  @"Print\Layout\2.jpg"));
                     
                }
                PrintFields(2, f.QuadriA[i], row, pdfContent);


            }
            if (f.QuadriA.Count == 0)
            {
                AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(), @"Print\Layout\2.jpg"));
            }

            // Each QuadroB fills two form pages, 3 and 4, both in slot 0.
            for (int i = 0; i < f.QuadriB.Count; i++)
            {

                AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(),  @"Print\Layout\3.jpg"));
                PrintFields(3, f.QuadriB[i], 0, pdfContent);

                AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(),  @"Print\Layout\4.jpg"));
                PrintFields(4, f.QuadriB[i], 0, pdfContent);

            }

            if (f.QuadriB.Count == 0)
            {

                AddModelPage(doc,  System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(), @"Print\Layout\3.jpg"));
                AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(),  @"Print\Layout\4.jpg"));
            }


            // Page 5 is added once, whatever the number of C/D entries.
            AddModelPage(doc, System.IO.Path.Combine(SharedUtils.Utils.F.ExePath(), @"Print\Layout\5.jpg"));
            // A declaration without quadri C/D gets the page empty, as the other quadri.
            if (f.QuadriCD.Count > 0)
                PrintFields(5, f.QuadriCD[0], 0, pdfContent);

            doc.Close();
            // Close writes out the rest of the PDF, and MemoryStream.ToArray still returns the
            // data after the stream is closed.
            Byte[] b = pdfStream.ToArray();
            return b;

        }

        /// <summary>
        /// Draws each layout row whose NumeroPagina equals ModelPageNumber and whose Iterazione
        /// equals iteration. Each value is written as text at the row's absolute X and Y on the
        /// current page. The iteration picks the slot, such as the position of a QuadroA on page 2.
        /// </summary>
        private void PrintFields(int ModelPageNumber, object data,  int iteration, PdfContentByte cb)
        {

            foreach (var row in from x in ReportFields.AsEnumerable() where (x.Field<int>("NumeroPagina") == ModelPageNumber) && (x.Field<int>("Iterazione") == iteration)   select x)
            {


                cb.BeginText();
                cb.SetFontAndSize(this.BaseFontCourierNewBold(), float.Parse(row["DimensioneFont"].ToString()));
                cb.SetTextMatrix(float.Parse(row["PosizioneX"].ToString()), float.Parse(row["PosizioneY"].ToString()));
                cb.SetCharacterSpacing(float.Parse(row["CharSpacing"].ToString()));


                string val = this.GetPropValue(data, row["NomeCampo"].ToString());
                // A non-empty value sets a right-aligned width: with 6 and the value "42", the
                // text becomes four spaces followed by "42". Values longer than the width are left
                // as they are.
                if (row["AllineaDestraCaratteriCompletamento"].ToString() != "")
                {
                    val = val.PadLeft(int.Parse(row["AllineaDestraCaratteriCompletamento"].ToString()), ' ');

                }

                cb.ShowText(val);

                cb.EndText();


            }



        }

        /// <summary>
        /// Reads a public instance property by name through reflection, and null values print as
        /// empty. The name must exist on the object's type, because GetProperty returns null for an
        /// unknown name and the GetValue call then throws.
        /// </summary>
        public string GetPropValue(object src, string propName)
        {
            object val = src.GetType().GetProperty(propName).GetValue(src, null);

            if (val != null)
                return val.ToString();
            else
                return "";

        }

        private System.Data.DataTable GetFields()
        {
            System.Data.DataTable dt = null;

            // Reads the whole layout table; PrintFields filters it in memory for each page.
            Common.Declarations.DB.ExecQry(@"SELECT * FROM LayoutStampa", ref dt);

            return dt;
        }

        /// <summary>
        /// Starts a new page and places the image at the bottom-left corner, stretched to A4, so it
        /// fills the zero-margin page behind the text drawn next.
        /// </summary>
        private void AddModelPage(Document doc, string pageBackground)
        {
            doc.NewPage();
            Image img = Image.GetInstance(pageBackground);
            img.SetAbsolutePosition(0, 0);
            img.ScaleAbsolute(PageSize.A4);
            doc.Add(img);

        }

        /// <summary>
        /// Returns the built-in Courier font in Cp1252 encoding, not embedded. PrintFields creates
        /// it again for every layout row.
        /// </summary>
        public BaseFont BaseFontCourierNewBold()
        {

            BaseFont baseFont = BaseFont.CreateFont("Courier", "Cp1252", false);
            return baseFont;

        }



    }

}
