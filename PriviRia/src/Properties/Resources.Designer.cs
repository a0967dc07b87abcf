namespace PriviRia.Properties
{
    /// <summary>
    /// Typed access to Resources.resx.
    /// </summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new global::System.Resources.ResourceManager("PriviRia.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        /// <summary>
        /// Named colours, lines of NAME, a tab and 0xRRGGBB, separated by CR LF.
        /// </summary>
        internal static string RaltafenColors
        {
            get { return ResourceManager.GetString("RaltafenColors"); }
        }
    }
}
