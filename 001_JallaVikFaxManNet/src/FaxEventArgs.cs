using System;

namespace JallaVik.FaxManNet
{
	/// <summary>
	/// The fax an event of FaxMan tells about.
	/// </summary>
	public class FaxEventArgs : EventArgs
	{
		private Fax fax;

		public FaxEventArgs(Fax fx)
		{
			fax = fx;
		}

		/// <summary>
		/// Gets the fax as the fax server reported it.
		/// </summary>
		public Fax Fax
		{
			get { return fax; }
		}
	}

	/// <summary>
	/// The two values of a change of the fax server's configuration.
	/// </summary>
	public class ServerConfigEventArgs : EventArgs
	{
		private string from;
		private string to;

		public ServerConfigEventArgs(string from, string to)
		{
			this.from = from;
			this.to = to;
		}

		public string From
		{
			get { return from; }
		}

		public string To
		{
			get { return to; }
		}
	}

	/// <summary>
	/// An error the fax server returned: its code and the text of Resource1 for it.
	/// </summary>
	public class FaxManException : Exception
	{
		private int code;

		public FaxManException(int code, string message) : base(message)
		{
			this.code = code;
		}

		/// <summary>
		/// Gets the fax server's error code.
		/// </summary>
		public int ErrorCode
		{
			get { return code; }
		}
	}

	/// <summary>
	/// Fires an event to each of its handlers in turn.
	/// </summary>
	internal sealed class EventsHelper
	{
		private EventsHelper()
		{
		}

		/// <summary>
		/// Calls every handler of the event with the arguments. A handler that throws does not
		/// keep the handlers after it from being called.
		/// </summary>
		public static void Fire(Delegate del, params object[] args)
		{
			if(del == null) return;
			foreach(Delegate sink in del.GetInvocationList())
			{
				try
				{
					sink.DynamicInvoke(args);
				}
				catch(Exception){}
			}
		}
	}
}
