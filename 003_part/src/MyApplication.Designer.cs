[System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
[System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0")]
internal sealed class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase {
    
    public MyApplication() {
    }
}
