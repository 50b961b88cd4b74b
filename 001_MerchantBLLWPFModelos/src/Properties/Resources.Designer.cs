// Resources of the library: the images its label code stamps (blank placeholders).
namespace MerchantBLLWPF.Properties
{
    internal class Resources
    {
        private static System.Resources.ResourceManager resourceMan;
        private static System.Globalization.CultureInfo resourceCulture;

        internal static System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new System.Resources.ResourceManager("MerchantBLLWPF.Properties.Resources", typeof(Resources).Assembly);

        internal static System.Drawing.Bitmap Rappi_Transparente => (System.Drawing.Bitmap)ResourceManager.GetObject("Rappi_Transparente", resourceCulture);

        internal static System.Drawing.Bitmap MarketPlace_LiverPool => (System.Drawing.Bitmap)ResourceManager.GetObject("MarketPlace_LiverPool", resourceCulture);

        internal static System.Drawing.Bitmap Fedex => (System.Drawing.Bitmap)ResourceManager.GetObject("Fedex", resourceCulture);

        internal static System.Drawing.Bitmap Liverpool_250 => (System.Drawing.Bitmap)ResourceManager.GetObject("Liverpool_250", resourceCulture);
    }
}
