// Stand-in for the VSTO runtime's host items (Microsoft.Office.Tools): the base classes that a
// workbook or worksheet customization derives from, and the factories it is handed.
using System;
using Microsoft.Office.Interop.Excel;
using Microsoft.VisualStudio.Tools.Applications.Runtime;

namespace Microsoft.Office.Tools
{
    /// <summary>The document's actions pane; nothing is shown here.</summary>
    public class ActionsPane : IDisposable
    {
        public void BeginInit() { }
        public void EndInit() { }
        public void Dispose() { }
    }
}

namespace Microsoft.Office.Tools.Ribbon
{
    public class RibbonFactory { }

    public abstract class RibbonCollectionBase
    {
        protected RibbonCollectionBase(RibbonFactory factory) { }
    }
}

namespace Microsoft.Office.Tools.Excel
{
    public class Factory
    {
        internal Factory() { }
        /// <summary>
        /// Every argument is ignored and a new pane is returned without being tied to any document,
        /// whereas VSTO's factory builds the actions pane for the host item it is given.
        /// </summary>
        public ActionsPane CreateActionsPane(object hostItemProvider, IServiceProvider serviceProvider, string primaryCookie, string identifier, object containerComponent) => new ActionsPane();
    }

    /// <summary>What a workbook and a worksheet host item share: the steps that the loader runs.</summary>
    public abstract class HostItemBase
    {
        protected HostItemBase(Factory factory, IServiceProvider serviceProvider, string primaryCookie, string identifier)
        {
            Workbook = (Workbook)serviceProvider.GetService(typeof(Workbook));
        }

        internal Workbook Workbook { get; }
        public Application Application => Workbook.Application;
        /// <summary>No data cache is kept: always null.</summary>
        public IDataHost DataHost => null;
        public event EventHandler Startup;
        public event EventHandler Shutdown;

        public T GetHostItem<T>(Type type, string name) =>
            name == "Application" ? (T)(object)Application : throw new ArgumentException("No host item " + name, nameof(name));
        public void BeginInit() { }
        public void EndInit() { }

        protected virtual void Initialize() { }
        protected virtual void InitializeDataBindings() { }
        protected virtual void FinishInitialization() { }
        protected virtual void OnStartup() => Startup?.Invoke(this, EventArgs.Empty);
        protected virtual void OnShutdown() => Shutdown?.Invoke(this, EventArgs.Empty);

        internal void RunInitialize() => Initialize();
        internal void RunInitializeDataBindings() => InitializeDataBindings();
        internal void RunFinishInitialization() => FinishInitialization();
        internal void RunShutdown() => OnShutdown();
    }

    public abstract class WorkbookBase : HostItemBase
    {
        protected WorkbookBase(Factory factory, IServiceProvider serviceProvider, string primaryCookie, string identifier)
            : base(factory, serviceProvider, primaryCookie, identifier) { }

        public event WorkbookEvents_AfterSaveEventHandler AfterSave
        {
            add => Workbook.AfterSave += value;
            remove => Workbook.AfterSave -= value;
        }

        protected virtual Core.IRibbonExtensibility CreateRibbonExtensibilityObject() => null;
        internal Core.IRibbonExtensibility RunCreateRibbon() => CreateRibbonExtensibilityObject();
    }

    /// <summary>The worksheet whose name is the host item's cookie.</summary>
    public abstract class WorksheetBase : HostItemBase
    {
        private readonly Worksheet sheet;

        protected WorksheetBase(Factory factory, IServiceProvider serviceProvider, string primaryCookie, string identifier)
            : base(factory, serviceProvider, primaryCookie, identifier)
        {
            sheet = (Worksheet)Workbook.Sheets[primaryCookie];
            Range = new RangeAccessor(sheet);
        }

        public RangeAccessor Range { get; }

        public event DocEvents_ChangeEventHandler Change
        {
            add => sheet.Change += value;
            remove => sheet.Change -= value;
        }
    }

    /// <summary>Sheet.Range("A1"), or Range["A1"] in C#: a COM Range, so it comes back dynamic.</summary>
    public sealed class RangeAccessor
    {
        private readonly Worksheet sheet;
        internal RangeAccessor(Worksheet sheet) { this.sheet = sheet; }
        public dynamic this[object Cell1] => sheet.Range(Cell1);
    }
}
