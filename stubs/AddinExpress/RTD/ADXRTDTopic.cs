// Stand-in for Add-in Express's RTD topic (AddinExpress.RTD.ADXRTDTopic). It is C# because its
// RefreshData event returns the cell's value, which a Visual Basic event cannot declare; the RTD
// server module that serves the topics is in ../Rtd.vb.
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("AddinExpress")]

namespace AddinExpress.RTD
{
    public delegate object ADXRTDRefreshDataEventHandler(object sender);

    /// <summary>A topic of an RTD server module. The designer's topic names the strings it serves
    /// ("*" serves any string); for each set of strings Excel asks for, the module makes a topic
    /// holding those strings and raises the designer topic's events with it as the sender.</summary>
    public class ADXRTDTopic : Component
    {
        public ADXRTDTopic(IContainer container) { container.Add(this); }

        internal ADXRTDTopic(ADXRTDTopic template, string[] strings)
        {
            Template = template;
            String01 = strings[0]; String02 = strings[1]; String03 = strings[2];
            String04 = strings[3]; String05 = strings[4]; String06 = strings[5];
            CheckOldValue = template.CheckOldValue; UseStoredValue = template.UseStoredValue; Tag = template.Tag;
        }

        public string String01 { get; set; }
        public string String02 { get; set; }
        public string String03 { get; set; }
        public string String04 { get; set; }
        public string String05 { get; set; }
        public string String06 { get; set; }
        public object Tag { get; set; }
        public bool CheckOldValue { get; set; }
        public bool UseStoredValue { get; set; }

        public event ADXRTDRefreshDataEventHandler RefreshData;
        public event EventHandler Connect;
        public event EventHandler Disconnect;

        /// <summary>The designer's topic whose handlers serve this one.</summary>
        internal readonly ADXRTDTopic Template;
        /// <summary>The last value RefreshData gave.</summary>
        internal object Value;

        internal string[] Strings => new[] { String01, String02, String03, String04, String05, String06 };

        internal object RaiseRefreshData() => Template.RefreshData?.Invoke(this);
        internal void RaiseConnect() => Template.Connect?.Invoke(this, EventArgs.Empty);
        internal void RaiseDisconnect() => Template.Disconnect?.Invoke(this, EventArgs.Empty);
    }
}
