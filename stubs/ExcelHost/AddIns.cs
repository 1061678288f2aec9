// ExcelHost's part of Excel's COM add-in loading: creates each add-in class, connects it, reads
// its ribbon XML and calls the callbacks the XML names.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Extensibility;
using NetOffice.OfficeApi;

namespace ExcelHost
{
    public class RibbonButton
    {
        public object AddIn;
        public string Id, Tag, Label, OnAction, GetImage, GetScreentip, Group;
        public RibbonControl Control => new RibbonControl(Id, Tag);
        public object Call(string callback) => AddIn.GetType().GetMethod(callback).Invoke(AddIn, new object[] { Control });
    }

    public class AddIns : IRibbonUI
    {
        public readonly List<object> Loaded = new List<object>();
        public readonly List<RibbonButton> Buttons = new List<RibbonButton>();

        public static readonly string[] Classes = { "GalviNor.GrepAddin.Addin, GalviNor.GrepAddin", "GalviNor.GarviLia.Addin, GalviNor.GarviLia" };

        public void Load(object application)
        {
            string dir = Path.GetDirectoryName(typeof(AddIns).Assembly.Location);
            foreach (var name in Classes)
            {
                var parts = name.Split(',');
                var asm = Assembly.LoadFrom(Path.Combine(dir, parts[1].Trim() + ".dll"));
                var type = asm.GetType(parts[0], false);
                if (type == null) continue; // as Excel, a registered add-in whose class is missing is not loaded
                var addin = Activator.CreateInstance(type);
                // AddInInst is passed as null here, where Excel passes the add-in's COMAddIn
                // object.
                Array custom = new object[0];
                ((IDTExtensibility2)addin).OnConnection(application, ext_ConnectMode.ext_cm_Startup, null, ref custom);
                ((IDTExtensibility2)addin).OnStartupComplete(ref custom);
                Loaded.Add(addin);
                if (addin is IRibbonExtensibility ribbon) ReadRibbon(addin, ribbon.GetCustomUI("Microsoft.Excel.Workbook"));
            }
        }

        private void ReadRibbon(object addin, string xml)
        {
            if (string.IsNullOrEmpty(xml)) return;
            var doc = XDocument.Parse(xml);
            var onLoad = (string)doc.Root.Attribute("onLoad");
            if (onLoad != null) addin.GetType().GetMethod(onLoad).Invoke(addin, new object[] { this });
            // Only buttons and toggle buttons are read, and a toggle button's callback gets just
            // the control, without the pressed state Excel passes.
            foreach (var e in doc.Descendants().Where(x => x.Name.LocalName == "button" || x.Name.LocalName == "toggleButton"))
                Buttons.Add(new RibbonButton
                {
                    AddIn = addin, Id = (string)e.Attribute("id"), Tag = (string)e.Attribute("tag"), Label = (string)e.Attribute("label") ?? (string)e.Attribute("id"),
                    OnAction = (string)e.Attribute("onAction"), GetImage = (string)e.Attribute("getImage"), GetScreentip = (string)e.Attribute("getScreentip"),
                    Group = (string)e.Ancestors().FirstOrDefault(a => a.Name.LocalName == "group")?.Attribute("label") ?? addin.GetType().Namespace
                });
        }

        public void Unload()
        {
            foreach (IDTExtensibility2 addin in Loaded)
            {
                Array custom = new object[0];
                addin.OnBeginShutdown(ref custom);
                addin.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, ref custom);
            }
            Loaded.Clear();
        }

        /// <summary>
        /// Empty here, so callback results read once at start never change; in Excel these make the
        /// ribbon query its callbacks again.
        /// </summary>
        public void Invalidate() { }
        public void InvalidateControl(string ControlID) { }
    }
}
