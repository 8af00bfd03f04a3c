using System;
using System.Collections;
using System.ComponentModel;
using System.Diagnostics;
using Microsoft.VisualBasic;

[EditorBrowsable(EditorBrowsableState.Never)]
[System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0")]
internal sealed class MyComputer : Microsoft.VisualBasic.Devices.Computer
{
    [EditorBrowsable(EditorBrowsableState.Never)]
    [DebuggerHidden]
    public MyComputer()
    {
    }
}

[HideModuleName]
[System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0")]
internal static class MyServices
{
    private static readonly PerThreadHolder<MyComputer> computerHolder = new PerThreadHolder<MyComputer>();
    private static readonly PerThreadHolder<MyApplication> applicationHolder = new PerThreadHolder<MyApplication>();
    private static readonly PerThreadHolder<Microsoft.VisualBasic.ApplicationServices.User> userHolder = new PerThreadHolder<Microsoft.VisualBasic.ApplicationServices.User>();
    private static PerThreadHolder<FormInstances> formsHolder = new PerThreadHolder<FormInstances>();
    private static readonly PerThreadHolder<WebServiceInstances> webServicesHolder = new PerThreadHolder<WebServiceInstances>();

    [MyGroupCollection("System.Windows.Forms.Form", "Create__Instance__", "Dispose__Instance__", "My.MyProject.Forms")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal sealed class FormInstances
    {
        public TelvoTra.Progress Progress;

        [ThreadStatic]
        private static Hashtable formsBeingCreated;

        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerHidden]
        public FormInstances()
        {
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override bool Equals(object o)
        {
            return base.Equals(o);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public override string ToString()
        {
            return base.ToString();
        }
    }

    [MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal sealed class WebServiceInstances
    {
        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public WebServiceInstances()
        {
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerHidden]
        public override bool Equals(object o)
        {
            return base.Equals(o);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerHidden]
        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override string ToString()
        {
            return base.ToString();
        }
    }

    [EditorBrowsable(EditorBrowsableState.Never)]
    [System.Runtime.InteropServices.ComVisible(false)]
    internal sealed class PerThreadHolder<T> where T : new()
    {
        [ThreadStatic]
        private static T instance;

        [DebuggerHidden]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public PerThreadHolder()
        {
        }

        [DebuggerHidden]
        internal T GetInstance()
        {
            if (instance == null)
            {
                instance = Activator.CreateInstance<T>();
            }
            return instance;
        }
    }
}
