namespace JallaVik.FaxManNet {

    using System;

    // This class wraps a FAX_DEVICE struct
    public class Modem
    {
	private FaxDevice dev;
	/// <summary>
	/// Set by every setter, even when the new value equals the old one, so Update may write
	/// unchanged settings.
	/// </summary>
	private bool bDirty;
	private int AppInfo;

	internal Modem(int AppInfo) {
	    this.AppInfo = AppInfo;
	    dev = new FaxDevice();
	    bDirty = false;
	}

	/// <summary>
	/// Wraps the given device as is; its settings count as saved until a setter changes them.
	/// </summary>
	internal Modem(int AppInfo, FaxDevice fxdev) {
	    this.AppInfo = AppInfo;
	    this.dev = fxdev;
	    bDirty = false;
	}

	// Returns the port index this device is attached to
	public int Port { get { return dev.Port; } }

	// FaxMan send queue - prevents other programs from hogging the port
	public short Queue {
	    get { return dev.Queue; }
	    set { dev.Queue = value; bDirty = true; }
	}

	// By default, FaxMan will configure FAXMAN::Class2 with the device
	// unless you mark it explicitly here
	public bool IsClass1 {
	    // Each class flag is a separate bit, and setting one clears no other, so several classes
	    // can be marked at once.
	    get { return (dev.Flags & PortFlags.CLASS1) == PortFlags.CLASS1; }
	    set {
		if(value) dev.Flags |= PortFlags.CLASS1;
		else dev.Flags &= ~PortFlags.CLASS1;
		bDirty = true;
	    }
	}
	public bool IsClass2 {
	    get { return (dev.Flags & PortFlags.CLASS2) == PortFlags.CLASS2; }
	    set {
		if(value) dev.Flags |= PortFlags.CLASS2;
		else dev.Flags &= ~PortFlags.CLASS2;
		bDirty = true;
	    }
	}
	public bool IsClass20 {
	    get { return (dev.Flags & PortFlags.CLASS20) == PortFlags.CLASS20; }
	    set {
		if(value) dev.Flags |= PortFlags.CLASS20;
		else dev.Flags &= ~PortFlags.CLASS20;
		bDirty = true;
	    }
	}
	public bool IsClass21 {
	    get { return (dev.Flags & PortFlags.CLASS21) == PortFlags.CLASS21; }
	    set {
		if(value) dev.Flags |= PortFlags.CLASS21;
		else dev.Flags &= ~PortFlags.CLASS21;
		bDirty = true;
	    }
	}
	public bool IsClass10 {
	    get { return (dev.Flags & PortFlags.CLASS10) == PortFlags.CLASS10; }
	    set {
		if(value) dev.Flags |= PortFlags.CLASS10;
		else dev.Flags &= ~PortFlags.CLASS10;
		bDirty = true;
	    }
	}

	// AT command to perform before sending a fax
	public string Init {
	    get { return dev.Init; }
	    set { dev.Init = value; bDirty = true; }
	}

	// Maximum speed of device in kbps
	public int MaxSpeed {
	    get { return dev.MaxSpeed; }
	    set { dev.MaxSpeed = value; bDirty = true; }
	}

	// AT command to reset a device
	public string Reset {
	    get { return dev.Reset; }
	    set { dev.Reset = value; bDirty = true; }
	}

	// True/false - send a fax
	public bool Send {
	    // A nonzero test, while the class getters compare against the full flag value.
	    get { return ((dev.Flags & PortFlags.SEND) > 0); }
	    set {
		if(value) dev.Flags |= PortFlags.SEND;
		else dev.Flags &= ~PortFlags.SEND;
		bDirty = true;
	    }
	}

	// True/false - receive a fax
	public bool Receive {
	    get { return ((dev.Flags & PortFlags.RECEIVE) > 0);}
	    set {
		if(value) dev.Flags |= PortFlags.RECEIVE;
		else dev.Flags &= ~PortFlags.RECEIVE;
		bDirty = true;
	    }
	}

	// Call to write settings out
	public int Update() {
	    int code = 0;

	    if(bDirty) {
		// Try to write the settings to FaxMan
		code = FaxDll.FaxConfigureDevice(AppInfo, dev);
		// On failure the engine error is turned into an exception, bDirty stays set, and the code
		// is not returned.
		if(code != 0) {
		    // Throw an exception
		    FaxMan.ThrowFaxException(AppInfo, code);
		}

		// Remove dirty
		bDirty = false;
	    }

	    return code;
	}
    }
}
