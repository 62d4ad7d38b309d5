namespace LinkedListTest2 {
    using Microsoft.Office.Tools.Ribbon;
    using System.Diagnostics;
    
    
    [DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")]
    internal sealed class ThisRibbonCollection : Microsoft.Office.Tools.Ribbon.RibbonCollectionBase {
        
        internal ThisRibbonCollection(RibbonFactory factory) : 
                base(factory) {
        }
    }
}
