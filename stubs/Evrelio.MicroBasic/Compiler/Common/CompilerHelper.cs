// Stand-in for the script editor and compiler library (Evrelio.MicroBasic): only what RoborunPlus
// calls. A compiler for the sensor's script language would outgrow all its callers.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Reflection;

namespace Evrelio.MicroBasic.Compiler.Common
{
    /// <summary>
    /// Holds the known constant lists, the active one, and the aliases between constant names that
    /// share one value (e.g. M and MOTCMD). Alias keys and values carry no leading "_".
    /// </summary>
    public static class CompilerHelper
    {
        private static readonly List<CompilerConstantsList> lists = new List<CompilerConstantsList>();

        static CompilerHelper()
        {
            ConfigAliases = new StringDictionary();
            CommandsAliases = new StringDictionary();
            ValuesAliases = new StringDictionary();
        }

        public static StringDictionary ConfigAliases { get; private set; }

        public static StringDictionary CommandsAliases { get; private set; }

        public static StringDictionary ValuesAliases { get; private set; }

        /// <summary>The list the editor currently uses; null until one is added.</summary>
        internal static CompilerConstantsList ActiveList { get; private set; }

        /// <summary>
        /// Builds a list named listName from the names and values of the three enums, fills the
        /// alias dictionaries from names that share a value, and makes the list active. The three
        /// values only fix the enum types.
        /// </summary>
        public static void AddAndActivateList<TCfg, TCmd, TVal>(string listName, TCfg config, TCmd command, TVal value)
        {
            CompilerConstantsList list = new CompilerConstantsList(listName);
            FillFromEnum(typeof(TCfg), list.ConfigList, ConfigAliases);
            FillFromEnum(typeof(TCmd), list.CommandsList, CommandsAliases);
            FillFromEnum(typeof(TVal), list.ValuesList, ValuesAliases);
            AddAndActivate(list);
        }

        /// <summary>Adds the list, replacing one of the same name, and makes it active.</summary>
        internal static void AddAndActivate(CompilerConstantsList list)
        {
            lists.RemoveAll(l => string.Equals(l.Name, list.Name, StringComparison.OrdinalIgnoreCase));
            lists.Add(list);
            ActiveList = list;
        }

        private static void FillFromEnum(Type enumType, ConstantsList list, StringDictionary aliases)
        {
            // Fields rather than Enum.GetValues, so names sharing a value are all seen.
            Dictionary<int, string> firstByValue = new Dictionary<int, string>();
            foreach (FieldInfo field in enumType.GetFields(BindingFlags.Public | BindingFlags.Static))
            {
                int value = Convert.ToInt32(field.GetValue(null));
                list.Add(field.Name, value);

                string name = field.Name.TrimStart('_');
                string other;
                if (firstByValue.TryGetValue(value, out other))
                {
                    aliases[name] = other;
                    if (!aliases.ContainsKey(other))
                    {
                        aliases[other] = name;
                    }
                }
                else
                {
                    firstByValue[value] = name;
                }
            }
        }
    }
}
