// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

namespace Evrelio.MicroBasic.Compiler.Common
{
    /// <summary>
    /// The constants one firmware version knows, in three lists: config parameters (|~), set
    /// commands (|!) and get values (|?). It is saved as XML in the ConstantsList setting.
    /// </summary>
    public class CompilerConstantsList
    {
        public CompilerConstantsList(string name)
        {
            this.Name = name;
            this.ConfigList = new ConstantsList();
            this.CommandsList = new ConstantsList();
            this.ValuesList = new ConstantsList();
        }

        public string Name { get; private set; }

        public ConstantsList ConfigList { get; private set; }

        public ConstantsList CommandsList { get; private set; }

        public ConstantsList ValuesList { get; private set; }

        #region Xml

        /// <summary>
        /// Writes &lt;ConstantsList Name=".."&gt; with a Config, Commands and Values element, each
        /// holding &lt;Constant Name=".." Value=".."/&gt; entries.
        /// </summary>
        public string ToXmlString()
        {
            StringWriter text = new StringWriter(CultureInfo.InvariantCulture);
            using (XmlWriter writer = XmlWriter.Create(text, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                writer.WriteStartElement("ConstantsList");
                writer.WriteAttributeString("Name", this.Name ?? "");
                WriteList(writer, "Config", this.ConfigList);
                WriteList(writer, "Commands", this.CommandsList);
                WriteList(writer, "Values", this.ValuesList);
                writer.WriteEndElement();
            }
            return text.ToString();
        }

        /// <summary>
        /// Reads back what ToXmlString wrote. Null or empty text gives a list with an empty name,
        /// which callers take as "nothing saved".
        /// </summary>
        public static CompilerConstantsList FromXmlString(string xml)
        {
            if (string.IsNullOrEmpty(xml))
            {
                return new CompilerConstantsList("");
            }

            XmlDocument doc = new XmlDocument();
            doc.LoadXml(xml);
            XmlElement root = doc.DocumentElement;
            CompilerConstantsList result = new CompilerConstantsList(root.GetAttribute("Name"));
            ReadList(root, "Config", result.ConfigList);
            ReadList(root, "Commands", result.CommandsList);
            ReadList(root, "Values", result.ValuesList);
            return result;
        }

        private static void WriteList(XmlWriter writer, string element, ConstantsList list)
        {
            writer.WriteStartElement(element);
            foreach (KeyValuePair<string, int> constant in list.List)
            {
                writer.WriteStartElement("Constant");
                writer.WriteAttributeString("Name", constant.Key);
                writer.WriteAttributeString("Value", constant.Value.ToString(CultureInfo.InvariantCulture));
                writer.WriteEndElement();
            }
            writer.WriteEndElement();
        }

        private static void ReadList(XmlElement root, string element, ConstantsList list)
        {
            XmlElement node = root[element];
            if (node == null)
            {
                return;
            }
            foreach (XmlElement constant in node.GetElementsByTagName("Constant"))
            {
                list.Add(constant.GetAttribute("Name"), int.Parse(constant.GetAttribute("Value"), CultureInfo.InvariantCulture));
            }
        }

        #endregion
    }
}
