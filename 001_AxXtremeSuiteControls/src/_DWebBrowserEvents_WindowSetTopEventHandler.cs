/*
 * Handler signature: receives the raising object and a _DWebBrowserEvents_WindowSetTopEvent
 * argument, returning nothing.
 */
namespace AxXtremeSuiteControls
{
    public delegate void _DWebBrowserEvents_WindowSetTopEventHandler(object sender, _DWebBrowserEvents_WindowSetTopEvent e);
}
