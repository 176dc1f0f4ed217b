using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using Microsoft.Office.Core;
using VelnoMex.Constant;
using Excel = Microsoft.Office.Interop.Excel;

// The plug-in's state is shared (GLB, settings, the stand-in servers), so the tests run one after another.
[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace VelnoMex.AITool.Tests
{
    /// <summary>An add-in folder of its own, an Excel with a new workbook, a signed-in user and the v3/vendor stand-ins.</summary>
    static class Env
    {
        static bool ready;
        public static WebApiV3.V3Server V3;
        public static AIVendors.VendorServer Vendor;

        public static Excel.Worksheet NewSheet()
        {
            if (!ready)
            {
                GLB.AppPath = Path.Combine(Path.GetTempPath(), "vmx-ai-" + Guid.NewGuid().ToString("N"));
                // The sign-in and the settings are kept under the user's settings folder: this run gets a folder of its own.
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(GLB.AppPath, "home"));
                Directory.CreateDirectory(Path.Combine(GLB.AppPath, "Config"));
                GLB.xlApp = new Excel.ApplicationClass();
                Vendor = new AIVendors.VendorServer(FreePort());
                WebApi.AIComponent.VendorUrls.DashScope = Vendor.BaseUrl;
                WebApi.AIComponent.VendorUrls.LkeSse = Vendor.BaseUrl + "/v1/qbot/chat/sse";
                V3 = new WebApiV3.V3Server(FreePort());
                VelnoMex.AI.Toolkit.V3Api.BaseUrl = V3.BaseUrl;
                NewMem.LoginHelper.Login("tester", "pw");
                ready = true;
            }
            Excel.ApplicationClass.InputBoxHandler = null;
            return (Excel.Worksheet)GLB.xlApp.Workbooks.Add().Worksheets[1];
        }

        static int FreePort()
        {
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>A private field or property of an object (the designers' controls are private).</summary>
        public static T Get<T>(object o, string name)
        {
            var t = o.GetType();
            for (; t != null; t = t.BaseType)
            {
                var f = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (f != null) return (T)f.GetValue(o);
                var p = t.GetProperty(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
                if (p != null) return (T)p.GetValue(o);
            }
            throw new MissingMemberException(o.GetType().Name, name);
        }

        public static object Call(object o, string method, params object[] args)
        {
            for (var t = o.GetType(); ; t = t.BaseType)
            {
                var m = t.GetMethods(BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.DeclaredOnly).FirstOrDefault(x => x.Name == method && x.GetParameters().Length == args.Length);
                if (m != null) return m.Invoke(o, args);
            }
        }

        static string Texts(System.Windows.Forms.Control c) => c.Text + " " + string.Join(" ", c.GetType().GetFields(BindingFlags.Instance | BindingFlags.NonPublic).Where(f => f.FieldType == typeof(string)).Select(f => (string)f.GetValue(c))) + string.Join(" ", c.Controls.Cast<System.Windows.Forms.Control>().Select(Texts));

        /// <summary>Runs act; the texts of the message boxes and dialogs it opens are collected, and each is closed as soon as it shows.</summary>
        public static System.Collections.Generic.List<string> Dismissing(Action act)
        {
            var seen = new System.Collections.Generic.List<string>();
            EventHandler closer = (s, e) =>
            {
                foreach (var f in System.Windows.Forms.Application.OpenForms.Cast<System.Windows.Forms.Form>().ToList())
                {
                    if (!f.Modal && !f.GetType().Name.Contains("MessageBox")) continue;
                    seen.Add(f.Text + ": " + Texts(f));
                    f.Close();
                }
            };
            System.Windows.Forms.Application.Idle += closer;
            try { act(); }
            finally { System.Windows.Forms.Application.Idle -= closer; }
            return seen;
        }
    }

    class Ctl : IRibbonControl
    {
        public Ctl(string id) { Id = id; }
        public string Id { get; }
        public string Tag => "";
        public object Context => null;
    }
}
