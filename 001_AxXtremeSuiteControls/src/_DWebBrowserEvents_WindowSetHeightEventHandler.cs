/*
 * Handler signature: receives the raising object and a _DWebBrowserEvents_WindowSetHeightEvent
 * argument, returning nothing.
 */
namespace AxXtremeSuiteControls
{
    public delegate void _DWebBrowserEvents_WindowSetHeightEventHandler(object sender, _DWebBrowserEvents_WindowSetHeightEvent e);
}
