// Stand-in for the Excel-DNA .xll loader: what Excel does when it opens an add-in's .xll/.dna. It reads the .dna file,
// loads the ExternalLibrary, registers each public static [ExcelFunction] method as a worksheet function of the
// Excel stand-in (stubs/Office) and calls AutoOpen on the IExcelAddIn classes.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Excel = Microsoft.Office.Interop.Excel;

namespace ExcelDna.Integration
{
    public static class XllLoader
    {
        static readonly List<IExcelAddIn> addIns = new List<IExcelAddIn>();

        /// <summary>Loads a .dna file (its ExternalLibrary entries) or an add-in assembly; returns the names registered.</summary>
        public static List<string> Load(object application, string path)
        {
            ExcelDnaUtil.Application = application;
            var names = new List<string>();
            if (path.EndsWith(".dna", StringComparison.OrdinalIgnoreCase))
            {
                foreach (XElement lib in XDocument.Load(path).Root.Elements("ExternalLibrary"))
                    names.AddRange(Load(application, Path.Combine(Path.GetDirectoryName(path), (string)lib.Attribute("Path"))));
                return names;
            }
            Assembly asm = Assembly.LoadFrom(path);
            Type[] types;
            try { types = asm.GetTypes(); } catch (ReflectionTypeLoadException e) { types = e.Types.Where(t => t != null).ToArray(); }
            foreach (Type t in types.Where(t => t.IsPublic || t.IsNestedPublic))
                foreach (MethodInfo m in t.GetMethods(BindingFlags.Public | BindingFlags.Static))
                {
                    var fa = m.GetCustomAttribute<ExcelFunctionAttribute>();
                    // Methods without [ExcelFunction] are skipped, whereas Excel-DNA also
                    // registers plain public static methods unless the library is marked
                    // ExplicitExports. Only the attribute's Name is used; IsVolatile, IsMacroType
                    // and the other settings change nothing here.
                    if (fa == null) continue;
                    string name = string.IsNullOrEmpty(fa.Name) ? m.Name : fa.Name;
                    MethodInfo mi = m;
                    Excel.UdfRegistry.Register(name, (caller, args) => Invoke(mi, caller, args));
                    names.Add(name);
                }
            foreach (Type t in types.Where(t => typeof(IExcelAddIn).IsAssignableFrom(t) && !t.IsAbstract && t.GetConstructor(Type.EmptyTypes) != null))
            {
                var a = (IExcelAddIn)Activator.CreateInstance(t, true);
                a.AutoOpen();
                addIns.Add(a);
            }
            return names;
        }

        /// <summary>Calls AutoClose on the loaded add-ins.</summary>
        public static void Unload()
        {
            foreach (IExcelAddIn a in addIns) a.AutoClose();
            addIns.Clear();
        }

        /// <summary>Host arguments (Range for a reference, else a value; fewer than the parameters means missing) to the method's.</summary>
        internal static object Invoke(MethodInfo m, Excel.Range caller, object[] args)
        {
            ParameterInfo[] ps = m.GetParameters();
            var call = new object[ps.Length];
            for (int i = 0; i < ps.Length; i++)
            {
                if (ps[i].GetCustomAttribute<ParamArrayAttribute>() != null)
                {
                    call[i] = args.Skip(i).Select(a => Arg(a, true, typeof(object))).ToArray();
                    break;
                }
                object a = i < args.Length ? args[i] : ExcelMissing.Value;
                var aa = ps[i].GetCustomAttribute<ExcelArgumentAttribute>();
                call[i] = Arg(a, aa != null && aa.AllowReference, ps[i].ParameterType);
            }
            ExcelReference old = XlCall.Caller;
            XlCall.Caller = caller == null ? null : ExcelReference.FromRange(caller);
            try { return ToHost(m.Invoke(null, call)); }
            catch (TargetInvocationException) { return ToHost(ExcelError.ExcelErrorValue); }
            catch (ArgumentException) { return ToHost(ExcelError.ExcelErrorValue); }
            finally { XlCall.Caller = old; }
        }

        static object Arg(object a, bool allowReference, Type type)
        {
            if (a == null || a is System.Reflection.Missing) a = ExcelMissing.Value;
            if (a is Excel.Range r)
            {
                ExcelReference er = ExcelReference.FromRange(r);
                a = allowReference && type == typeof(object) ? er : er.GetValue();
            }
            else a = ExcelDnaUtil.ToDna(a);
            if (type == typeof(object)) return a;
            if (a is ExcelMissing || a is ExcelEmpty)
                return type == typeof(string) ? "" : Activator.CreateInstance(type);
            if (type == typeof(object[,]))
                return a is object[,] ? a : new object[,] { { a } };
            if (a is object[,] arr) a = arr[0, 0];
            if (type == typeof(bool) && a is string sb) return bool.Parse(sb);
            if (type == typeof(int)) return (int)Math.Round(Convert.ToDouble(a));
            return Convert.ChangeType(a, type);
        }

        /// <summary>A function's result in the host's terms: errors as their COM codes, empty as Nothing.</summary>
        static object ToHost(object v)
        {
            if (v is ExcelError e) return -2146826288 + (int)e;
            if (v is ExcelEmpty || v is ExcelMissing) return null;
            if (v is object[,] a)
            {
                var res = new object[a.GetLength(0), a.GetLength(1)];
                for (int i = 0; i < a.GetLength(0); i++)
                    for (int j = 0; j < a.GetLength(1); j++) res[i, j] = ToHost(a[i, j]);
                return res;
            }
            return v;
        }
    }
}
