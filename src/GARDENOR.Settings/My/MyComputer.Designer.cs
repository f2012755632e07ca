namespace GARDENOR.My
{
    using System.ComponentModel;
    using System.Diagnostics;

    #pragma warning disable 1591

    [
    global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0"),
    EditorBrowsable(EditorBrowsableState.Never)
    ]
    internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer
    {
        [DebuggerHidden()]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public MyComputer()
        {
        }
    }

    #pragma warning restore 1591
}
