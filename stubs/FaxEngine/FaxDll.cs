// STAND-IN: the native fax engine (FaxDll) and the fax server and modems behind it, which can't
// be had here. A managed in-process server written from the calls of FaxMan.cs and Modem.cs: it
// keeps the send queue and the five logs in memory, gives fax ids, sends each fax over one of two
// simulated modems a page at a time (Pending -> Sending -> Complete, or Failed for a number the
// modems can't dial), receives the fax files put into the inbox folder (the phone line: the
// environment variable FAXMAN_INBOX, else FaxManInbox in the temp folder) into the Received log,
// and tells every registered FaxCore.FaxEventSink of each change.
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using FaxCore;

namespace JallaVik.FaxManNet
{
	internal static class FaxDll
	{
		#region Constants

		// messages to the sinks
		private const int FAXSENDMSG = 0;
		private const int FAXLOGADD = 3;
		private const int FAXLOGREMOVE = 4;
		private const int FAXMODEMMSG = 6;
		private const int FAXSERVERCONFIGMSG = 7;
		private const int FAXMODEMDONE = 8;

		// error codes (Resource1 holds their texts)
		private const int ERR_NOTRUNNING = -1;
		private const int ERR_BADAPP = -2;
		private const int ERR_NOFAX = -3;
		private const int ERR_NOFILE = -4;
		private const int ERR_BADFILE = -5;
		private const int ERR_BADQUERY = -6;
		private const int ERR_NODEVICE = -7;

		// one step of the send queue: a modem dials, or sends one page
		private const int STEP = 250;

		#endregion

		#region Server State

		private class App
		{
			public string Error = "";
			public List<SendFax> Cursor = new List<SendFax>();
			public int Next;
		}

		private static object sync = new object();
		private static bool running;
		private static Timer worker;
		private static int nextApp = 1;
		private static int nextFaxId = 1;
		private static Dictionary<int, App> apps = new Dictionary<int, App>();
		private static List<FaxEventSink> sinks = new List<FaxEventSink>();
		// every fax of the five logs, in the order they were scheduled; SendFax.Log names its log
		private static List<SendFax> records = new List<SendFax>();
		// pages sent so far of each fax being sent
		private static Dictionary<int, int> sentPages = new Dictionary<int, int>();
		private static FaxDevice[] modems = { NewDevice(1, PortFlags.CLASS1 | PortFlags.CLASS2, 14400), NewDevice(2, PortFlags.CLASS2 | PortFlags.CLASS20, 9600) };
		private static DateTime configured = DateTime.Now;

		#endregion

		#region Registration

		/// <summary>
		/// Registers an application, starting the server if it is not running. Returns the
		/// application's handle.
		/// </summary>
		public static int FaxRegisterApp(string name, int hwnd)
		{
			lock(sync)
			{
				if(!running)
				{
					running = true;
					worker = new Timer(Step, null, STEP, STEP);
				}
				apps[nextApp] = new App();
				return nextApp++;
			}
		}

		public static int FaxUnregisterApp(int app)
		{
			lock(sync) return apps.Remove(app) ? 0 : Check(app);
		}

		/// <summary>
		/// Stops the server: the send queue stops and every application's registration ends.
		/// Faxes and logs are kept for the next start.
		/// </summary>
		public static int FaxCloseServer(int app)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				running = false;
				worker.Dispose();
				apps.Clear();
				return 0;
			}
		}

		/// <summary>
		/// Copies the detail of the application's last error into sb, at most size - 1 characters,
		/// and sets size to their number.
		/// </summary>
		public static int FaxGetErrorStringBuf(int app, StringBuilder sb, ref int size)
		{
			lock(sync)
			{
				App a;
				string text = apps.TryGetValue(app, out a) ? a.Error : "";
				if(text.Length >= size) text = text.Substring(0, Math.Max(size - 1, 0));
				sb.Append(text);
				size = text.Length;
				return 0;
			}
		}

		#endregion

		#region Faxes

		/// <summary>
		/// Puts a fax into the Pending log. Returns its fax id.
		/// </summary>
		public static int FaxSchedule(int app, SendFax fax)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				if(fax.FaxFile == null || !File.Exists(fax.FaxFile)) return Fail(app, ERR_NOFILE, fax.FaxFile);
				fax.Pages = FaxFile.CountPages(fax.FaxFile);
				if(fax.Pages <= 0) return Fail(app, ERR_BADFILE, fax.FaxFile);
				fax.FaxId = nextFaxId++;
				fax.Log = FaxLog.Pending;
				fax.Port = 0;
				fax.Status = "Pending";
				records.Add(fax);
				Post(FAXLOGADD, ToBytes(fax));
				return fax.FaxId;
			}
		}

		/// <summary>
		/// Stops a pending fax or one being sent: it goes to the Failed log.
		/// </summary>
		public static int FaxCancel(int app, int faxId)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				int i = records.FindIndex(delegate(SendFax f) { return f.FaxId == faxId && (f.Log == FaxLog.Pending || f.Log == FaxLog.Sending); });
				if(i < 0) return Fail(app, ERR_NOFAX, faxId.ToString());
				SetLog(i, FaxLog.Failed, "Cancelled");
				return 0;
			}
		}

		/// <summary>
		/// Removes a fax from the logs. LogType.Received names the received log; any other type the
		/// logs of the faxes sent (pending, sending, complete and failed).
		/// </summary>
		public static int FaxLogDelete(int app, int faxId, LogType logType)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				bool received = logType == LogType.Received;
				int i = records.FindIndex(delegate(SendFax f) { return f.FaxId == faxId && (f.Log == FaxLog.Received) == received; });
				if(i < 0) return Fail(app, ERR_NOFAX, faxId.ToString());
				SendFax fax = records[i];
				records.RemoveAt(i);
				sentPages.Remove(faxId);
				Post(FAXLOGREMOVE, ToBytes(fax));
				return 0;
			}
		}

		/// <summary>
		/// Converts the input files (text or tiff, separated by ';') into one fax file. The
		/// stand-in makes one kind of fax file and reads no options.
		/// </summary>
		public static int FaxCreate(int app, string inputFiles, string faxFile, int options)
		{
			List<string> files = new List<string>();
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				foreach(string file in (inputFiles ?? "").Split(';'))
				{
					if(file.Trim().Length == 0) continue;
					if(!File.Exists(file.Trim())) return Fail(app, ERR_NOFILE, file.Trim());
					files.Add(file.Trim());
				}
				if(files.Count == 0) return Fail(app, ERR_NOFILE, "");
			}
			try
			{
				FaxFile.Create(files, faxFile);
				return 0;
			}
			catch(Exception ex)
			{
				lock(sync) return Fail(app, ERR_BADFILE, ex.Message);
			}
		}

		#endregion

		#region Logs

		/// <summary>
		/// Finds a fax in any log. Returns a block with its record, freed by the caller, or a zero
		/// buffer.
		/// </summary>
		public static int FaxLogFind(int app, out IntPtr buffer, int faxId)
		{
			buffer = IntPtr.Zero;
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				int i = records.FindIndex(delegate(SendFax f) { return f.FaxId == faxId; });
				if(i < 0) return Fail(app, ERR_NOFAX, faxId.ToString());
				buffer = ToBlock(records[i]);
				return 0;
			}
		}

		/// <summary>
		/// Starts reading a log with FaxLogNext. Returns the number of faxes in it.
		/// </summary>
		public static int FaxLogInit(int app, LogType logType)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				FaxLog log = (FaxLog)Enum.Parse(typeof(FaxLog), logType.ToString());
				return Read(app, records.FindAll(delegate(SendFax f) { return f.Log == log; }));
			}
		}

		/// <summary>
		/// Starts reading, with FaxLogNext, the faxes of all logs whose fields match every
		/// condition of the query: "Field=value", joined by "and" (the field names of the fax
		/// record; values compared as text, case ignored). An empty query reads every fax.
		/// </summary>
		public static int FaxLogQuery(int app, string query)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				List<SendFax> found = new List<SendFax>(records);
				foreach(string condition in Regex.Split(query ?? "", @"\s+and\s+", RegexOptions.IgnoreCase))
				{
					if(condition.Trim().Length == 0) continue;
					int eq = condition.IndexOf('=');
					FieldInfo field = eq < 0 ? null : typeof(SendFax).GetField(condition.Substring(0, eq).Trim(), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
					if(field == null)
					{
						Read(app, new List<SendFax>());
						return Fail(app, ERR_BADQUERY, condition);
					}
					string value = condition.Substring(eq + 1).Trim().Trim('\'');
					found = found.FindAll(delegate(SendFax f) { return string.Equals(Convert.ToString(field.GetValue(f)), value, StringComparison.OrdinalIgnoreCase); });
				}
				return Read(app, found);
			}
		}

		/// <summary>
		/// Hands on the next fax read: 1 with a block holding its record (freed by the caller), or
		/// 2 and a zero buffer at the end.
		/// </summary>
		public static int FaxLogNext(int app, out IntPtr buffer)
		{
			buffer = IntPtr.Zero;
			lock(sync)
			{
				App a;
				if(!apps.TryGetValue(app, out a) || a.Next >= a.Cursor.Count) return 2;
				buffer = ToBlock(a.Cursor[a.Next++]);
				return 1;
			}
		}

		/// <summary>
		/// The handle of a block this server handed out is the block's address.
		/// </summary>
		public static IntPtr GlobalHandle(IntPtr buffer)
		{
			return buffer;
		}

		/// <summary>
		/// A record's strings are held inline, so a copy of it has no pointers to rebase.
		/// </summary>
		public static void FaxResetInternalPointers(IntPtr buffer)
		{
		}

		#endregion

		#region Devices

		/// <summary>
		/// Sets a modem's configuration. Every sink is sent the device (6), then the server's
		/// configuration times before and after the change (7).
		/// </summary>
		public static int FaxConfigureDevice(int app, FaxDevice dev)
		{
			lock(sync)
			{
				int rc = Check(app);
				if(rc != 0) return Fail(app, rc, "");
				int i = Array.FindIndex(modems, delegate(FaxDevice d) { return d.Port == dev.Port; });
				if(i < 0) return Fail(app, ERR_NODEVICE, "port " + dev.Port);
				modems[i] = dev;
				Post(FAXMODEMMSG, ToBytes(dev));
				string from = configured.ToString("yyyy-MM-dd HH:mm:ss.fff");
				configured = DateTime.Now;
				Post(FAXSERVERCONFIGMSG, Encoding.ASCII.GetBytes(from + "\0" + configured.ToString("yyyy-MM-dd HH:mm:ss.fff")));
				return 0;
			}
		}

		internal static void EnumDevices(FaxEventSink sink)
		{
			lock(sync)
			{
				if(running)
				{
					foreach(FaxDevice dev in modems) sink.Post(FAXMODEMMSG, ToBytes(dev));
				}
				sink.Post(FAXMODEMDONE, new byte[0]);
			}
		}

		internal static void AddSink(FaxEventSink sink)
		{
			lock(sync) sinks.Add(sink);
		}

		internal static void RemoveSink(FaxEventSink sink)
		{
			lock(sync) sinks.Remove(sink);
		}

		private static FaxDevice NewDevice(int port, PortFlags classes, int maxSpeed)
		{
			FaxDevice dev = new FaxDevice();
			dev.Port = port;
			dev.Flags = classes | PortFlags.SEND | PortFlags.RECEIVE;
			dev.Init = "ATZ";
			dev.MaxSpeed = maxSpeed;
			dev.Reset = "AT&F";
			return dev;
		}

		#endregion

		#region Send Queue

		/// <summary>
		/// One step of the send queue: each fax being sent sends a page, or completes after its
		/// last; then each free modem set to receive takes a fax file come into the inbox; then
		/// each free modem set to send dials the next pending fax.
		/// </summary>
		private static void Step(object state)
		{
			lock(sync)
			{
				if(!running) return;
				List<int> busy = new List<int>();
				for(int i = 0; i < records.Count; i++)
				{
					SendFax fax = records[i];
					if(fax.Log != FaxLog.Sending) continue;
					int page = sentPages[fax.FaxId] + 1;
					if(page > fax.Pages)
					{
						SetLog(i, FaxLog.Complete, string.Format("Sent {0} page(s)", fax.Pages));
						continue;
					}
					sentPages[fax.FaxId] = page;
					fax.Status = string.Format("Sending page {0} of {1}", page, fax.Pages);
					records[i] = fax;
					busy.Add(fax.Port);
					Post(FAXSENDMSG, ToBytes(fax));
				}
				string inbox = Environment.GetEnvironmentVariable("FAXMAN_INBOX") ?? Path.Combine(Path.GetTempPath(), "FaxManInbox");
				foreach(string file in Directory.Exists(inbox) ? Directory.GetFiles(inbox) : new string[0])
				{
					int m = Array.FindIndex(modems, delegate(FaxDevice d) { return (d.Flags & PortFlags.RECEIVE) != 0 && !busy.Contains(d.Port); });
					if(m < 0) break;
					if(Receive(file, modems[m].Port)) busy.Add(modems[m].Port);
				}
				for(int i = 0; i < records.Count; i++)
				{
					SendFax fax = records[i];
					if(fax.Log != FaxLog.Pending) continue;
					int m = Array.FindIndex(modems, delegate(FaxDevice d) { return (d.Flags & PortFlags.SEND) != 0 && !busy.Contains(d.Port); });
					if(m < 0) break;
					if(!CanDial(fax.Number))
					{
						SetLog(i, FaxLog.Failed, "Cannot dial " + fax.Number);
						continue;
					}
					busy.Add(modems[m].Port);
					fax.Port = modems[m].Port;
					records[i] = fax;
					sentPages[fax.FaxId] = 0;
					SetLog(i, FaxLog.Sending, "Dialing " + fax.Number);
				}
			}
		}

		/// <summary>
		/// Receives a fax file of the inbox on the port: the file moves into the inbox's folder
		/// Received and a fax record of the Received log names it. A file that can't (yet) be read
		/// as a fax file stays for a later step.
		/// </summary>
		private static bool Receive(string file, int port)
		{
			SendFax fax = new SendFax();
			try
			{
				fax.Pages = FaxFile.CountPages(file);
				if(fax.Pages <= 0) return false;
				fax.FaxFile = Path.Combine(Path.Combine(Path.GetDirectoryName(file), "Received"), DateTime.Now.ToString("yyyyMMddHHmmssfff-") + Path.GetFileName(file));
				Directory.CreateDirectory(Path.GetDirectoryName(fax.FaxFile));
				File.Move(file, fax.FaxFile);
			}
			catch(Exception)
			{
				return false;
			}
			fax.FaxId = nextFaxId++;
			fax.Log = FaxLog.Received;
			fax.Port = port;
			fax.Status = string.Format("Received {0} page(s)", fax.Pages);
			records.Add(fax);
			Post(FAXLOGADD, ToBytes(fax));
			return true;
		}

		/// <summary>
		/// The modems dial digits and + - ( ) , * # and spaces; a number needs one digit at least.
		/// </summary>
		private static bool CanDial(string number)
		{
			if(number == null || number.IndexOfAny("0123456789".ToCharArray()) < 0) return false;
			foreach(char c in number)
			{
				if((c < '0' || c > '9') && "+-(), *#".IndexOf(c) < 0) return false;
			}
			return true;
		}

		private static void SetLog(int i, FaxLog log, string status)
		{
			SendFax fax = records[i];
			fax.Log = log;
			fax.Status = status;
			records[i] = fax;
			if(log != FaxLog.Sending) sentPages.Remove(fax.FaxId);
			Post(FAXLOGADD, ToBytes(fax));
		}

		#endregion

		#region Helpers

		private static int Check(int app)
		{
			if(!running) return ERR_NOTRUNNING;
			return apps.ContainsKey(app) ? 0 : ERR_BADAPP;
		}

		private static int Fail(int app, int code, string detail)
		{
			App a;
			if(apps.TryGetValue(app, out a)) a.Error = detail ?? "";
			return code;
		}

		private static int Read(int app, List<SendFax> faxes)
		{
			apps[app].Cursor = faxes;
			apps[app].Next = 0;
			return faxes.Count;
		}

		private static void Post(int msgCode, byte[] data)
		{
			foreach(FaxEventSink sink in sinks) sink.Post(msgCode, data);
		}

		private static IntPtr ToBlock(object record)
		{
			IntPtr buffer = Marshal.AllocHGlobal(Marshal.SizeOf(record));
			Marshal.StructureToPtr(record, buffer, false);
			return buffer;
		}

		private static byte[] ToBytes(object record)
		{
			IntPtr buffer = ToBlock(record);
			byte[] data = new byte[Marshal.SizeOf(record)];
			Marshal.Copy(buffer, data, 0, data.Length);
			Marshal.FreeHGlobal(buffer);
			return data;
		}

		#endregion
	}
}
