namespace CalteLin.Properties
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Resources()
        {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new global::System.Resources.ResourceManager("CalteLin.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static global::System.Drawing.Bitmap progress_line
        {
            get { return (global::System.Drawing.Bitmap)ResourceManager.GetObject("progress-line", resourceCulture); }
        }

        internal static global::System.Drawing.Bitmap progress_ring
        {
            get { return (global::System.Drawing.Bitmap)ResourceManager.GetObject("progress-ring", resourceCulture); }
        }

        internal static global::System.Drawing.Bitmap progress_ring_smaller
        {
            get { return (global::System.Drawing.Bitmap)ResourceManager.GetObject("progress-ring-smaller", resourceCulture); }
        }

        internal static string Still_Working_Dialog
        {
            get { return ResourceManager.GetString("Still_Working_Dialog", resourceCulture); }
        }
    }
}
