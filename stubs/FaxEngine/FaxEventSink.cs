// STAND-IN: the fax engine's event channel (FaxCore.FaxEventSink, FaxCore.EventSinkArgs), which
// comes with the native fax engine and can't be had here. Written from FaxMan's calls: the
// in-process fax server of FaxDll.cs posts its messages into each registered sink's queue, and
// Dispatch raises EventReceived for them on the caller's thread.
using System;
using System.Collections.Generic;
using JallaVik.FaxManNet;

namespace FaxCore
{
	/// <summary>
	/// A message of the fax server: its code and its payload.
	/// </summary>
	internal class EventSinkArgs : EventArgs
	{
		private int msgCode;
		private byte[] data;

		internal EventSinkArgs(int msgCode, byte[] data)
		{
			this.msgCode = msgCode;
			this.data = data;
		}

		public int MsgCode
		{
			get { return msgCode; }
		}

		public byte[] Data
		{
			get { return data; }
		}
	}

	/// <summary>
	/// A named channel that receives the fax server's messages once registered.
	/// </summary>
	internal class FaxEventSink : IDisposable
	{
		public delegate void EventSinkHandler(object sender, EventSinkArgs args);
		public event EventSinkHandler EventReceived;

		private Queue<EventSinkArgs> queue = new Queue<EventSinkArgs>();

		/// <summary>
		/// A sink named for its user. The server here tells its sinks apart by reference, so two
		/// of one name are two sinks.
		/// </summary>
		public FaxEventSink(string name)
		{
		}

		/// <summary>
		/// Registers the sink with the fax server, which sends it every message from then on.
		/// </summary>
		public void RegisterSink()
		{
			FaxDll.AddSink(this);
		}

		/// <summary>
		/// Asks the fax server for its devices: one message 6 for each, then message 8.
		/// </summary>
		public void EnumDevices()
		{
			FaxDll.EnumDevices(this);
		}

		internal void Post(int msgCode, byte[] data)
		{
			lock(queue) queue.Enqueue(new EventSinkArgs(msgCode, data));
		}

		/// <summary>
		/// Raises EventReceived for each queued message, in order. FaxMan's timer makes one call
		/// at a time.
		/// </summary>
		public void Dispatch()
		{
			while(true)
			{
				EventSinkArgs args;
				lock(queue)
				{
					if(queue.Count == 0) return;
					args = queue.Dequeue();
				}
				if(EventReceived != null) EventReceived(this, args);
			}
		}

		public void Dispose()
		{
			FaxDll.RemoveSink(this);
		}
	}
}
