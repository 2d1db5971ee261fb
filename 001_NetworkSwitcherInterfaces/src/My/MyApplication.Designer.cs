namespace NetworkSwitcher.Interfaces.My {
    using Microsoft.VisualBasic.ApplicationServices;
    using System.Runtime.CompilerServices;
    using System.Diagnostics;
    using System.ComponentModel;
    using System.CodeDom.Compiler;
    using VB = Microsoft.VisualBasic.CompilerServices.Conversions;

    [GeneratedCode("MyTemplate", "8.0.0.0")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal class MyApplication : ApplicationBase {
        [DebuggerNonUserCode()]
        public MyApplication() : base() {
        }
    }
}
