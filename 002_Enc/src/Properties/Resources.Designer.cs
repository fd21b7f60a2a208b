namespace Enc.Properties
{
    /// <summary>
    /// The program's images and icon (Properties/Resources.resx).
    /// </summary>
    internal class Resources
    {
        private static System.Resources.ResourceManager resourceMan;

        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new System.Resources.ResourceManager("Enc.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static System.Drawing.Icon enc
        {
            get { return (System.Drawing.Icon)ResourceManager.GetObject("enc"); }
        }

        internal static System.Drawing.Bitmap anutelmain
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("anutelmain"); }
        }

        internal static System.Drawing.Bitmap Search_64
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("Search_64"); }
        }

        internal static System.Drawing.Bitmap fileimport_64
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("fileimport_64"); }
        }

        internal static System.Drawing.Bitmap docs2_1st_important_64
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("docs2_1st_important_64"); }
        }

        internal static System.Drawing.Bitmap update
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("update"); }
        }

        internal static System.Drawing.Bitmap MisanorIcona
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("MisanorIcona"); }
        }

        internal static System.Drawing.Bitmap Database_1_64x64
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("Database_1_64x64"); }
        }

        internal static System.Drawing.Bitmap ErrorCircle_64
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("ErrorCircle_64"); }
        }

        internal static System.Drawing.Bitmap user_32
        {
            get { return (System.Drawing.Bitmap)ResourceManager.GetObject("user_32"); }
        }
    }
}
