/*
 * Handler signature: receives the raising object and a _DWebBrowserEvents_WindowSetResizableEvent
 * argument, returning nothing.
 */
namespace AxXtremeSuiteControls
{
    public delegate void _DWebBrowserEvents_WindowSetResizableEventHandler(object sender, _DWebBrowserEvents_WindowSetResizableEvent e);
}
