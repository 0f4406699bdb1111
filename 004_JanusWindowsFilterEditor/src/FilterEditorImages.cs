/*
 * Gives typed access to bitmaps stored with ResourceFile. One ResourceManager, created on first
 * use, serves every property. Each property looks up its image by name for the current Culture and
 * casts it to Bitmap.
 */
using System.Windows.Forms;
namespace Janus.Windows.FilterEditor
{
// ReSharper disable InconsistentNaming
	// The images of ResourceFile.resx, the same resources that ResourceFile reads.
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
	[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
	internal class FilterEditorImages
	{
		/// <summary>
		/// Created lazily by the ResourceManager property; a null culture makes lookups use the
		/// current UI culture.
		/// </summary>
		static System.Resources.ResourceManager resourceMan;
		static System.Globalization.CultureInfo resourceCulture;

		internal FilterEditorImages()
		{
		}
		
		internal static System.Resources.ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals(resourceMan, null))
				{
					System.Resources.ResourceManager temp = new System.Resources.ResourceManager(typeof(ResourceFile));
					resourceMan = temp;
				}
				return resourceMan;
			}
		}
		
		/// <summary>
		/// Set this to override the thread's UI culture for every image lookup below.
		/// </summary>
		internal static System.Globalization.CultureInfo Culture
		{
			get
			{
				return resourceCulture;
			}
			set
			{
				resourceCulture = value;
			}
		}
		internal static System.Drawing.Bitmap TrueFilterCondition
		{
			get
			{
				// A missing resource gives null, and a resource of another type makes the cast
				// throw.
				object obj = ResourceManager.GetObject("TrueFilterCondition", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		internal static System.Drawing.Bitmap Filter
		{
			get
			{
				object obj = ResourceManager.GetObject("Filter", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		internal static System.Drawing.Bitmap Filter16
		{
			get
			{
				object obj = ResourceManager.GetObject("Filter16", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		internal static System.Drawing.Bitmap LogicalNodeImage
		{
			get
			{
				object obj = ResourceManager.GetObject("LogicalNodeImage", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		internal static System.Drawing.Bitmap Add
		{
			get
			{
				object obj = ResourceManager.GetObject("Add", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		internal static System.Drawing.Bitmap Remove
		{
			get
			{
				object obj = ResourceManager.GetObject("Remove", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
		
		/// <summary>
		/// Used as the toggle image in ConditionValueEditor, which makes its magenta pixels
		/// transparent.
		/// </summary>
		internal static System.Drawing.Bitmap FilterIcon
		{
			get
			{
				object obj = ResourceManager.GetObject("FilterIcon", resourceCulture);
				return ((System.Drawing.Bitmap)(obj));
			}
		}
	}
}
// ReSharper enable InconsistentNaming
