// Part of the stand-in browser engine (see ../Engine.vb). Visual Basic cannot declare an event whose
// delegate returns a value, as IWebBrowser.CreateNewWindow's does, so this class joins the Visual Basic
// engine, whose public members are IWebBrowser's, to the interface and declares that one event.
namespace Mono.WebKit
{
    public class WebBrowser : Engine, Mono.WebBrowser.IWebBrowser
    {
        public event Mono.WebBrowser.CreateNewWindowEventHandler CreateNewWindow;
    }
}
