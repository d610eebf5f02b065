namespace JallaVik.FaxManNet
{
using System;
using System.Windows.Forms;
using System.Security.Permissions;

// FaxWindow is a wrapper class around a Win32 window handle that
// gets created when FaxMan starts. When FaxMan exits, the window
// handle is destroyed.
internal class FaxWindow : NativeWindow, IDisposable {
    // This is the FAXMSG message id, always 7E8
    private const int WM_FAXMSG = 0x07E8;

    // This is the window style for the fax window - minimized
    internal const int WS_MINIMIZE = 0x20000000;

    // Our parent fax object
    private FaxMan ctrl;

    // We keep a copy of the window handle
    internal int _hwnd;

    // Our handle for delegates
    internal delegate void FaxEventHandler(object sender, Message m);

    // Our event handler
    public event FaxEventHandler FaxMessage;

    /// <summary>
    /// The window is created in the constructor, so notifications can arrive as soon as the object
    /// exists and until Dispose destroys the handle.
    /// </summary>
    public FaxWindow(FaxMan fx) {
	// Save our parent
	ctrl = fx;

	// Create the window so it starts receiving notices
	CreateWindow();
    }

    private void CreateWindow() {
	// Check if the window already exists
	if(_hwnd == 0) {
	    // Create the window
	    CreateParams p = new CreateParams();
	    // Only the minimized style and an empty caption are set, so the window has no parent or
	    // size and is never shown.
	    p.Style = WS_MINIMIZE;
	    p.Caption = "";

	    CreateHandle(p);
	}
    }

    // Receive Windows messages
    [PermissionSet(SecurityAction.Demand, Name="FullTrust")]
    protected override void WndProc(ref Message m) {
	// Every message, handled or not, still reaches base.WndProc below, so default processing is
	// never skipped.
	switch(m.Msg) {
	    case WM_FAXMSG:
		// Notify our listeners
		if(FaxMessage != null) FaxMessage(ctrl, m);
		break;
	}

	// Pass unhandled messages up
	base.WndProc(ref m);
    }

    /// <summary>
    /// Keeps _hwnd in step with Handle, so CreateWindow and Dispose can test _hwnd against zero
    /// instead of querying the handle.
    /// </summary>
    [PermissionSet(SecurityAction.Demand, Name="FullTrust")]
    protected override void OnHandleChange() {
	// Save the associated window handle
	_hwnd = Handle.ToInt32();
    }

    // IDisposable methods
    public void Dispose() {
	// Check for a window
	if(_hwnd != 0) {
	    // Destroy the handle; Mono's X11 driver takes it for a control's and throws: there let it go
	    try { DestroyHandle(); } catch(InvalidCastException) { ReleaseHandle(); }
	    // Disassociate
	    _hwnd = 0;
	}
    }
}
}
