namespace PrivoRio.Signatures.Properties
{
    /// <summary>Strongly typed access to Properties/Resources.resx.</summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("PrivoRio.Signatures.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static string SE_000
        {
            get { return ResourceManager.GetString("SE_000", resourceCulture); }
        }

        internal static string DATA_NULL_Content
        {
            get { return ResourceManager.GetString("DATA_NULL_Content", resourceCulture); }
        }

        internal static string CERTIFICATE_REQUIREMENT_Content
        {
            get { return ResourceManager.GetString("CERTIFICATE_REQUIREMENT_Content", resourceCulture); }
        }

        internal static string CERTIFICATE_PRIVATEKEY_FAB
        {
            get { return ResourceManager.GetString("CERTIFICATE_PRIVATEKEY_FAB", resourceCulture); }
        }

        internal static string SIGNCONTENT_NULL_Content
        {
            get { return ResourceManager.GetString("SIGNCONTENT_NULL_Content", resourceCulture); }
        }

        internal static string OFFICE_VALID
        {
            get { return ResourceManager.GetString("OFFICE_VALID", resourceCulture); }
        }

        internal static string OFFICE_INVALID
        {
            get { return ResourceManager.GetString("OFFICE_INVALID", resourceCulture); }
        }

        internal static string SignatureObjectTemplate
        {
            get { return ResourceManager.GetString("SignatureObjectTemplate", resourceCulture); }
        }
    }
}
