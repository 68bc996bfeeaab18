/*
 * Handler signature: receives the raising object and a _DWebBrowserEvents_WindowSetLeftEvent
 * argument, returning nothing.
 */
namespace AxXtremeSuiteControls
{
    public delegate void _DWebBrowserEvents_WindowSetLeftEventHandler(object sender, _DWebBrowserEvents_WindowSetLeftEvent e);
}
