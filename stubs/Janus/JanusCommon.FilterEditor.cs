// Stands in for Janus.Windows.Common of the Janus WinForms suite, as the filter editor (part 004) uses it:
// the visual style manager type and the XML layouts that keep the editor's custom texts
// (BuiltInTextList.SerializeToLayout / LoadLayoutString).
using System;
using System.ComponentModel;
using System.Globalization;
using System.Xml;

namespace Janus.Windows.Common
{
	// Shared look of the controls that are handed one; the replacement controls draw as WinForms does.
	public class VisualStyleManager : Component
	{
	}

	public interface ISupportVisualStyles
	{
		VisualStyleManager VisualStyleManager { get; set; }
	}
}

namespace Janus.Windows.Common.Layouts
{
	// An object that writes its settings into a layout and reads them back.
	public interface IJanusXmlLayoutsSupport
	{
		string Identifier { get; }
		bool IsCollection { get; }
		string CollectionElementName { get; }
		void Deserialize(JanusLayoutReader reader);
		void Serialize(JanusLayoutWriter writer);
	}

	// A named value of a layout: written from an object, or read from an element.
	public class PropertyValue
	{
		private readonly string name;
		private readonly object value;
		private readonly XmlElement element;

		public PropertyValue(string name, object value)
		{
			this.name = name;
			this.value = value;
		}

		internal PropertyValue(XmlElement element)
		{
			this.element = element;
			name = element.Name;
		}

		// Hands the element read to the object, which takes its settings from it.
		public void DeserializeObject(object target)
		{
			if (element != null)
				((IJanusXmlLayoutsSupport)target).Deserialize(new JanusLayoutReader(element));
		}

		internal void WriteTo(XmlNode parent)
		{
			XmlElement node = (parent as XmlDocument ?? parent.OwnerDocument).CreateElement(name);
			parent.AppendChild(node);
			IJanusXmlLayoutsSupport layoutObject = value as IJanusXmlLayoutsSupport;
			if (layoutObject != null)
				layoutObject.Serialize(new JanusLayoutWriter(node));
			else if (value != null)
				node.InnerText = Convert.ToString(value, CultureInfo.InvariantCulture);
		}
	}

	// Writes a layout as XML: an element for the root value, a child element for each value added.
	public class JanusLayoutWriter
	{
		private readonly XmlDocument document;
		private readonly XmlElement element;
		private readonly bool indent;

		public JanusLayoutWriter(PropertyValue root, bool indent)
		{
			document = new XmlDocument();
			this.indent = indent;
			root.WriteTo(document);
			element = document.DocumentElement;
		}

		internal JanusLayoutWriter(XmlElement element)
		{
			document = element.OwnerDocument;
			this.element = element;
		}

		public void AddValue(string name, object value)
		{
			new PropertyValue(name, value).WriteTo(element);
		}

		public override string ToString()
		{
			XmlWriterSettings settings = new XmlWriterSettings();
			settings.OmitXmlDeclaration = true;
			settings.Indent = indent;
			System.IO.StringWriter text = new System.IO.StringWriter(CultureInfo.InvariantCulture);
			using (XmlWriter writer = XmlWriter.Create(text, settings))
				document.WriteTo(writer);
			return text.ToString();
		}
	}

	// Reads a layout written by JanusLayoutWriter.
	public class JanusLayoutReader
	{
		private readonly XmlElement element;

		internal JanusLayoutReader(XmlElement element)
		{
			this.element = element;
		}

		public static JanusLayoutReader FromString(string layout)
		{
			XmlDocument document = new XmlDocument();
			document.PreserveWhitespace = true;
			document.LoadXml("<Layout>" + layout + "</Layout>");
			return new JanusLayoutReader(document.DocumentElement);
		}

		// The value named so directly under this one, or null.
		public PropertyValue this[string name]
		{
			get
			{
				XmlElement child = element[name];
				return child == null ? null : new PropertyValue(child);
			}
		}

		// The value named so under the reader's element, as the type given; the default when it is absent.
		public static object GetPropertyValue(JanusLayoutReader reader, string name, Type type, object defaultValue)
		{
			XmlElement child = reader.element[name];
			if (child == null)
				return defaultValue;
			return TypeDescriptor.GetConverter(type).ConvertFromInvariantString(child.InnerText);
		}
	}
}
