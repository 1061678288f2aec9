// Stand-in for Office's COM add-in and ribbon interfaces (Extensibility, NetOffice, NetOffice.OfficeApi),
// written for this project: Excel and Office can't be had here. Only the members the project calls.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Extensibility
{
    public enum ext_ConnectMode { ext_cm_AfterStartup = 0, ext_cm_Startup = 1, ext_cm_External = 2, ext_cm_CommandLine = 3 }
    public enum ext_DisconnectMode { ext_dm_HostShutdown = 0, ext_dm_UserClosed = 1 }

    public interface IDTExtensibility2
    {
        void OnConnection(object Application, ext_ConnectMode ConnectMode, object AddInInst, ref Array custom);
        void OnDisconnection(ext_DisconnectMode RemoveMode, ref Array custom);
        void OnAddInsUpdate(ref Array custom);
        void OnStartupComplete(ref Array custom);
        void OnBeginShutdown(ref Array custom);
    }
}

namespace NetOffice
{
    /// <summary>Base of every stand-in object: Dispose, and the comparison with False that the
    /// InputBox idiom (rng &lt;&gt; False) needs: an object is never equal to a Boolean.</summary>
    public class COMObject : IDisposable
    {
        public virtual void Dispose() { }
        public static bool operator ==(COMObject a, object b) => b is bool ? false : ReferenceEquals(a, b);
        public static bool operator !=(COMObject a, object b) => !(a == b);
        public override bool Equals(object obj) => ReferenceEquals(this, obj);
        public override int GetHashCode() => System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(this);
    }
}

namespace NetOffice.Tools { internal class Placeholder { } }
namespace NetOffice.Tools.Common.Library { internal class Placeholder { } }
namespace NetOffice.ExcelApi.Tools { internal class Placeholder { } }
namespace NetOffice.ExcelApi.Tools.Utils { internal class Placeholder { } }

namespace NetOffice.OfficeApi
{
    public interface IRibbonExtensibility { string GetCustomUI(string RibbonID); }
    public interface IRibbonControl { string Id { get; } string Tag { get; } object Context { get; } }
    public interface IRibbonUI { void Invalidate(); void InvalidateControl(string ControlID); }

    /// <summary>The control a ribbon callback receives: the XML's id and tag.</summary>
    public class RibbonControl : IRibbonControl
    {
        public RibbonControl(string id, string tag) { Id = id; Tag = tag; }
        public string Id { get; }
        public string Tag { get; }
        public object Context => null;
    }

    /// <summary>TextFrame2.TextRange / SmartArt node text as called.</summary>
    public class TextRange2 : COMObject { public string Text { get; set; } = ""; }
    public class TextFrame2 : COMObject { public TextRange2 TextRange { get; } = new TextRange2(); public bool HasText => TextRange.Text != ""; }
    public class SmartArtNode : COMObject { public TextFrame2 TextFrame2 { get; } = new TextFrame2(); }
    public class SmartArtNodes : COMObject, IEnumerable
    {
        internal readonly List<SmartArtNode> Items = new List<SmartArtNode>();
        public int Count => Items.Count;
        public SmartArtNode this[object index] => Items[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }
    public class SmartArt : COMObject { public SmartArtNodes AllNodes { get; } = new SmartArtNodes(); public SmartArtNodes Nodes => AllNodes; }
}

namespace NetOffice.OfficeApi.Enums
{
    public enum MsoShapeType { msoAutoShape = 1, msoChart = 3, msoGroup = 6, msoPicture = 13, msoTextEffect = 15, msoTextBox = 17, msoSmartArt = 24 }
    public enum MsoTriState { msoFalse = 0, msoTrue = -1 }
}
