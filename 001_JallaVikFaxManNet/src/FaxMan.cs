using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Runtime.InteropServices;
using System.Resources;
using System.Text;
using System.Windows.Forms;
using System.Threading;
using System.Timers;
using Timer = System.Timers.Timer;
using FaxCore;

namespace JallaVik.FaxManNet
{
	/// <summary>
	/// FaxMan Class. This class is the instance of the whole Fax System
	/// </summary>
	public class FaxMan : System.ComponentModel.IComponent, System.IDisposable
	{
		#region Constants

		private const int WM_FAXMSG  = 2024;

		private const int FAXSENDMSG = 0;
		private const int FAXLOGADD  = 3;
		private const int FAXLOGREMOVE = 4;
		private const int FAXCONFIGMSG = 5;
		private const int FAXMODEMMSG = 6;
		private const int FAXSERVERCONFIGMSG = 7;
		private const int FAXMODEMDONE = 8;

		#endregion

		#region Events/Delegates
		public delegate void FaxHandler(object sender, FaxEventArgs args);
		public delegate void ModemDetectCompletedHandler(object sender);
		public delegate void ServerConfigChangedHandler(object sender, ServerConfigEventArgs args);
		public event FaxHandler FaxReceived;
		public event FaxHandler FaxComplete;
		public event FaxHandler FaxFailed;
		public event FaxHandler FaxPending;
		public event FaxHandler FaxSending;
		public event FaxHandler FaxStatus;
		public event ModemDetectCompletedHandler ModemDetectCompleted;
		public event ServerConfigChangedHandler ServerConfigChanged;
		#endregion

		#region Private Variables

		private int AppInfo;
		private FaxWindow fxWin;
		private Modems _Modems;
		private Server _Server;
		private Timer timer;
		private int dispatching;
		private FaxEventSink faxSink;
		private System.ComponentModel.ISite m_curSite;
		#endregion

		#region Constructor/Destructor
		/// <summary>
		/// Constructor
		/// </summary>
		public FaxMan()
		{
			// Create a new FaxWindow object
			fxWin = new FaxWindow(this);
			// register the FaxApp
			AppInfo = FaxDll.FaxRegisterApp(null,fxWin._hwnd);

			// _Modems must exist before the sink is registered, because the FAXMODEMMSG handler
			// adds devices to it.
			_Modems = new Modems(AppInfo);
			_Server = new Server(AppInfo);
			faxSink = new FaxEventSink(new Random().Next().ToString());
			faxSink.EventReceived += new FaxEventSink.EventSinkHandler(faxSink_EventReceived);
			faxSink.RegisterSink();

			// The sink is polled every 10 ms. System.Timers.Timer raises Elapsed on a thread-pool
			// thread, so every FaxMan event reaches its handlers off the UI thread.
			timer = new Timer(10);
			timer.Elapsed += new ElapsedEventHandler(timer_Elapsed);
			timer.Enabled = true;

			// Enumeration is requested last, after _Modems exists and the sink and timer are
			// running, so FAXMODEMMSG replies can be dispatched into _Modems.
			faxSink.EnumDevices();
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Schedules a fax to be sent.
		/// </summary>
		/// <param name="fx"></param>
		/// <returns></returns>
		public int SendFax(Fax fx)
		{
			int retval = 0;
			// If registration gave no positive handle, retval stays 0 and the check below throws
			// with code 0.
			if(this.AppInfo>0)
			{
				SendFax sFax = fx.GetSendFax();
				retval = FaxDll.FaxSchedule(this.AppInfo,sFax);
			}

			// Only a positive result is returned to the caller. Zero or negative is treated as an
			// error.
			if(retval <= 0)
			{
				ThrowFaxException(this.AppInfo,retval);
			}

			return retval;
		}

		/// <summary>
		/// Deletes a Fax from the system by its FaxId
		/// </summary>
		/// <param name="faxId">the faxId of the fax to be canceled</param>
		public void CancelFax(int faxId)
		{
			int retval = FaxDll.FaxCancel(this.AppInfo,faxId);
			if(retval != 0)
			{
				ThrowFaxException(this.AppInfo,retval);
			}
		}

		/// <summary>
		/// Deletes a Fax from the system. This method should only be used when the fax
		/// is sending or completed. After a fax has completed, it is not deleted from the 
		/// system. Therefore, this function should be called.
		/// </summary>
		/// <param name="faxId"></param>
		public void DeleteFax(int faxId)
		{
			// This always deletes from the Sending log, whatever log the fax is currently in.
			int retval = FaxDll.FaxLogDelete(this.AppInfo, faxId, LogType.Sending);
			if(retval != 0)
			{
				ThrowFaxException(this.AppInfo,retval);
			}
		}

		/// <summary>
		/// Shuts down the Fax Server and releases
		/// </summary>
		public void ShutdownServer()
		{

			int retval = FaxDll.FaxCloseServer(this.AppInfo);
			if(retval != 0)
			{
				ThrowFaxException(this.AppInfo,retval);
			}
		}

		/// <summary>
		/// Imports a tiff, cof or a text file into the Fax System for sending.
		/// <p>See the User's Manual for more information about the options parameters</p>
		/// </summary>
		/// <param name="inputFiles">the tiff, cof, or text files to be sent</param>
		/// <param name="faxFileName">the new converted fax file (usually has .ffc as extension)</param>
		/// <param name="options">any options used for creating a Fax</param>
		public void ImportFiles(string inputFiles, string faxFileName, int options)
		{
			int retval = FaxDll.FaxCreate(this.AppInfo,inputFiles,faxFileName,options);
			if(retval != 0)
			{
				ThrowFaxException(this.AppInfo,retval);
			}
		}

		/// <summary>
		/// Finds a specific Fax by its FaxId
		/// </summary>
		/// <param name="faxId"></param>
		/// <returns></returns>
		public Fax FindFax(int faxId)
		{
			IntPtr buffer;
			FaxDll.FaxLogFind(this.AppInfo,out buffer, faxId);
			if(buffer.ToInt32() !=0)
			{
				Fax fx = new Fax(buffer);
				// As in CreateLog, the Fax must be constructed before its native block is freed.
				Marshal.FreeHGlobal(FaxDll.GlobalHandle(buffer));
				return fx;
			}
			return null;
		}
		#endregion

		#region Public Properties

		/// <summary>
		/// Gets the Server object's instance.
		/// </summary>
		/// <value>read only</value>
		public Server Server
		{
			get
			{
				return _Server;
			}
		}

		/// <summary>
		/// Gets the Modems object's instance
		/// </summary>
		/// <value>read only</value>
		public Modems Modems
		{
			get
			{
				return _Modems;
			}
		}

		/// <summary>
		/// Gets a Log object of all the Failed faxes
		/// </summary>
		/// <value>read only</value>
		public Log FailedLog
		{
			get
			{
				return CreateLog(LogType.Failed);
			}
		}

		/// <summary>
		/// Gets a Log object of all the Pending faxes
		/// </summary>
		/// <value>read only</value>
		public Log PendingLog
		{
			get
			{
				return CreateLog(LogType.Pending);
			}
		}

		/// <summary>
		/// Gets a Log object of all the Completed faxes
		/// </summary>
		/// <value>read only</value>
		public Log CompletedLog
		{
			get
			{
				return CreateLog(LogType.Complete);
			}
		}

		/// <summary>
		/// Gets a Log object of all the Sending faxes
		/// </summary>
		/// <value>read only</value>
		public Log SendingLog
		{
			get
			{
				return CreateLog(LogType.Sending);
			}
		}

		/// <summary>
		/// Gets a Log object of all the received faxes
		/// </summary>
		/// <value>read only</value>
		public Log ReceivedLog
		{
			get
			{
				return CreateLog(LogType.Received);
			}
		}

		/// <summary>
		/// Queries the FaxMan database for a log. This method should be used by advanced user
		/// only. Calling FaxMan.QueryLog will return a equal log as FaxMan.SendingLog.
		/// <p>see User Manual for query statements.</p>
		/// </summary>
		/// <param name="query"></param>
		/// <returns></returns>
		public Log QueryLog(string query)
		{
			return CreateLog(query);
		}

		#endregion

		#region Private Methods

		/// <summary>
		/// throws a new FaxManException that is generated from FaxMan error codes.
		/// </summary>
		/// <param name="AppInfo">app handle</param>
		/// <param name="ErrCode">the error code value</param>
		internal static void ThrowFaxException(int AppInfo, int ErrCode)
		{
			ResourceManager rm = new ResourceManager("JallaVik.FaxManNet.Resource1",System.Reflection.Assembly.GetExecutingAssembly());
			StringBuilder sb = new StringBuilder(200);
			// The capacity is passed by reference so the native call knows how many characters it
			// may write into sb.
			int size = 200;
			// call the fax error string routine
			FaxDll.FaxGetErrorStringBuf(AppInfo, sb, ref size);
			
			string msg;
			// The resource key is the error code as text, so -3 looks up "-3". Native detail text,
			// when present, is added in parentheses.
			if(sb.Length>0)
				msg = string.Format("{0} ({1})",rm.GetString(ErrCode.ToString()), sb.ToString());
			else
				msg = rm.GetString(ErrCode.ToString());
			FaxManException ex = new FaxManException(ErrCode, msg);
			throw ex;
		}

		/// <summary>
		/// This is the core log creator class. This creates new logs from each of the 
		/// functions listed above. It handles the creation and deletion of Fax objects.
		/// </summary>
		/// <param name="logOption"></param>
		/// <returns></returns>
		private Log CreateLog(LogType logtype)
		{
			Log logs = new Log();
			// initialize the log
			int retVal = FaxDll.FaxLogInit(this.AppInfo,logtype);
			// test for err value
			if(retVal < 0) return logs;
			IntPtr buffer;

			// Call next method to get the first Fax, loop through all faxes
			// while there are still faxes to return
			retVal = FaxDll.FaxLogNext(this.AppInfo, out buffer);
			// FaxLogNext results 0 and 1 both mean a record may be present, so the loop only stops
			// on any other value. A zero buffer is skipped without ending the loop.
			while(retVal == 1 || retVal ==  0)
			{
				if(buffer.ToInt32()!=0)
				{
					Fax fx = new Fax(buffer);
					logs.Add(fx);
					// The Fax is built from the buffer before the native block is freed. Reversing
					// the two lines would make the constructor read released memory.
					Marshal.FreeHGlobal(FaxDll.GlobalHandle(buffer));
				}
				retVal = FaxDll.FaxLogNext(this.AppInfo, out buffer);
			}
			return logs;
		}
		private Log CreateLog(String query)
		{
			Log logs = new Log();
			int retVal = FaxDll.FaxLogQuery(this.AppInfo,query);
			if(retVal < 0) return logs;
			IntPtr buffer;
			while((retVal = FaxDll.FaxLogNext(this.AppInfo,out buffer)) == 1 || retVal == 0)
			{
				if(buffer.ToInt32()!=0)
				{
					Fax fx = new Fax(buffer);
					logs.Add(fx);
					Marshal.FreeHGlobal(FaxDll.GlobalHandle(buffer));
				}
			}
			return logs;
		}
		#endregion

		#region IComponent Members

		public event System.EventHandler Disposed;

		/// <summary>
		/// Gets or sets the ISite of the IComponent.
		/// </summary>
		/// <value></value>
		public System.ComponentModel.ISite Site
		{
			get
			{
				return m_curSite;
			}
			set
			{
				m_curSite = value;
			}
		}

		/// <summary>
		/// Disposes the FaxMan class. Users should not call this function explicitly.
		/// </summary>
		public void Dispose()
		{
			// disable the timer
			timer.Enabled = false;
			timer.Dispose();
			// A zero handle means registration never succeeded, so there is nothing to unregister.
			if(this.AppInfo != 0)
			{
				// un-register the app
				FaxDll.FaxUnregisterApp(this.AppInfo);
			}
			// Dispose the FaxWindow
			fxWin.Dispose();

			if(faxSink != null)
				faxSink.Dispose();

			if(Disposed != null)
				EventsHelper.Fire(Disposed, this, EventArgs.Empty);
		}

		#endregion

		private void faxSink_EventReceived(object sender, EventSinkArgs args)
		{
			try
			{
				Fax fx;
				switch(args.MsgCode)
				{
					case FAXLOGADD:
						// a new document has been sent or has failed
						GCHandle dataHandle = GCHandle.Alloc(args.Data, GCHandleType.Pinned);
						IntPtr buffer = dataHandle.AddrOfPinnedObject();

						FaxDll.FaxResetInternalPointers(buffer);
						fx = new Fax(buffer);
						dataHandle.Free();
						FaxEventArgs e = new FaxEventArgs(fx);
						// A Log value other than these five raises no event.
						if(fx.Log == FaxLog.Complete)
						{
							// check for complete documents
							if (FaxComplete != null)
								EventsHelper.Fire(FaxComplete, this, e);
						}
						else if(fx.Log == FaxLog.Received)
						{
							// check for received documents
							if (FaxReceived != null)
								EventsHelper.Fire(FaxReceived, this, e);
						}
						else if(fx.Log == FaxLog.Failed)
						{
							// check for failure
							if (FaxFailed != null)
								EventsHelper.Fire(FaxFailed, this, e);
						}
						else if(fx.Log == FaxLog.Sending)
						{
							//check for sending docs
							if(this.FaxSending != null)
								EventsHelper.Fire(FaxSending, this, e);
						}
						else if(fx.Log == FaxLog.Pending)
						{
							// check for pending docs
							if(this.FaxPending != null)
								EventsHelper.Fire(FaxPending, this, e);
						}
						break;
					case FAXSENDMSG:
						// a document is being sent or is pending.
						dataHandle = GCHandle.Alloc(args.Data, GCHandleType.Pinned);
						buffer = dataHandle.AddrOfPinnedObject();
						
						FaxDll.FaxResetInternalPointers(buffer);
						fx = new Fax(buffer);
						dataHandle.Free();
						if(this.FaxStatus != null)
							EventsHelper.Fire(FaxStatus, this, new FaxEventArgs(fx));
						break;
					// This message carries no payload and only signals that modem detection has
					// finished.
					case FAXMODEMDONE: // DONE
						// modem detection complete
						if(ModemDetectCompleted != null)
							EventsHelper.Fire(ModemDetectCompleted, this);
						break;
					case FAXMODEMMSG:
						// a modem msg is being sent; used for enumerating the modems
						dataHandle = GCHandle.Alloc(args.Data, GCHandleType.Pinned);
						FaxDevice dev = (FaxDevice)Marshal.PtrToStructure(dataHandle.AddrOfPinnedObject(), 
							typeof(FaxDevice));
						dataHandle.Free();
						
						if(this._Modems != null)
							this._Modems.AddUpdateDevice(dev);
						break;
					case FAXSERVERCONFIGMSG:
						// a configuration message is being issued
						// <from> <to>
						if(this.ServerConfigChanged != null)
						{
							ASCIIEncoding enc = new ASCIIEncoding();
							string data = enc.GetString(args.Data);
							// The payload is ASCII text holding two null-separated values, <from>
							// then <to>. If there are fewer than two parts, indexing throws, the
							// catch below drops the exception, and no event is raised.
							string[] dates = data.Split(new char[]{'\0'});
							
							EventsHelper.Fire(ServerConfigChanged, this, new ServerConfigEventArgs(dates[0], dates[1]));
						}
						break;
				}
			}
			catch(Exception){}
		}

		private void timer_Elapsed(object sender, ElapsedEventArgs e)
		{
			if(Interlocked.CompareExchange(ref dispatching, 1, 0) != 0)
				return;
			try
			{
				if(this.faxSink != null)
					this.faxSink.Dispatch();
			}
			finally
			{
				Interlocked.Exchange(ref dispatching, 0);
			}
		}
	}
}
